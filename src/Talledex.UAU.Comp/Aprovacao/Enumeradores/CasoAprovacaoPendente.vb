' COM-visible pending-approval cases numbered from 1, so Caso5 equals 5.
Imports System.Runtime.InteropServices

Namespace Aprovacao.Enumeradores
<ComVisible(True)>
Public Enum CasoAprovacaoPendente
    Caso1 = 1
    Caso2
    Caso3
    Caso4
    Caso5
End Enum
End Namespace
