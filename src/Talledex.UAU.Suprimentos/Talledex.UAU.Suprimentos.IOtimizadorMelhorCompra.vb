' COM-facing contract for a best-purchase optimizer that also turns a supplier recordset into
' ItemFornecedor entries.
Imports System.Runtime.InteropServices

Public Interface IOtimizadorMelhorCompra
    Function OtimizarMelhorCompra(<MarshalAs(UnmanagedType.Struct)> ByVal insumos() As Object, ByRef dblTotal As Double) As <MarshalAs(UnmanagedType.Struct)> Object

    'parametro recebe rsForn(Recordset de fornecedores)
    Function ConverterRecordsetParaVetor(ByVal rsForn As Object) As ItemFornecedor()

End Interface
