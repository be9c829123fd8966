' Declares, within this partial class, a private structure pairing a name with a byte index and a
' private enum numbering twelve curve kinds.
Partial Public Class GerGestaoOrcamento

    Private structure Curva
        dim nome as string
        Dim indice as byte
    End Structure
    
    ''' <summary>
    ''' Values run from 0 to 11 without gaps, so each fits in a Byte such as Curva.indice.
    ''' </summary>
    Private enum EnCurva
         Atual = 0
         Gestao = 1
         Realizado = 2
         AtualXGestao = 3
         AcumAtualXGestao = 4
         AtualXGestaoPerc = 5
         AtualXRealizado = 6
         AcumAtualXRealizado = 7
         AtualXRealizadoPerc = 8
         GestaoXRealizado = 9
         AcumGestaoXRealizado = 10
         GestaoXRealizadoPerc = 11
    End enum
    
End Class
