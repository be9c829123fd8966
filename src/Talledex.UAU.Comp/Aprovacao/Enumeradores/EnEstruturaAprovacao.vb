Imports System.Runtime.InteropServices

Namespace Aprovacao.Enumeradores
''' <summary>
''' The approval structure a request is checked against, stored as AprovEmpresa.Tipo_ApEmp.
''' Values as in EnTipoAprovacaoDepto: contract 0, purchase order 1, measurement 2.
''' </summary>
<ComVisible(True)>
Public Enum EnEstruturaAprovacao
    EstruturaAprovacaoContrato = 0
    EstruturaPedido = 1
    EstruturaAprovacaoMedicao = 2
End Enum
End Namespace
