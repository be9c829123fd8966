' Lists seven field identifiers, numbered 0 to 6 in declaration order, and exposes the enum to
' COM.
Namespace ContratosServicos.Enumeradores
    <System.Runtime.InteropServices.ComVisible(True)>
    Public Enum CamposProjecaoMedicao
        numeromedicao
        datamedicao
        parcela
        datapagamento
        percentual
        valor
        contador
    End Enum

End Namespace
