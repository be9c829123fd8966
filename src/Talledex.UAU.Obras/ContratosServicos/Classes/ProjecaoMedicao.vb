' A plain record that pairs a measurement number and date with an installment's payment date,
' percentage, value and measured value.
Namespace ContratosServicos.Classes
Public Class ProjecaoMedicao

    Public Property numeromedicao As Integer
    Public Property datamedicao As DateTime
    Public Property numeroparcela As Integer
    Public Property datapagamento As Date
    Public Property percentual As Double
    Public Property valor As Double
    Public Property valormedido As Double

End Class
End Namespace
