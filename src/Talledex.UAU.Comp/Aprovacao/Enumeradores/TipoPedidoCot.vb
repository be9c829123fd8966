' COM-visible quotation order types, each value explicit; 8 and 14 are unassigned, so a number
' cast from outside may match no member.
Imports System.Runtime.InteropServices

Namespace Aprovacao.Enumeradores
<ComVisible(True)>
Public Enum TipoPedidoCot
    Material = 0
    Adiantamento = 1
    Servicos = 2
    Patrimonio = 3
    ContrMaterial = 4
    Frete = 5
    Emergencial = 6
    ManutençaoPatrimonio = 7
    Regularizacao = 9
    Complemento = 10
    ServicoEmergencial = 11
    ServicoRegularizacao = 12
    ServicoComplemento = 13
    ServicoAdiantContrato = 15
    ServicoContrato = 16
End Enum
End Namespace
