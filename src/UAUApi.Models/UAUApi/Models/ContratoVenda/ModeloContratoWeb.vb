' Four-property record with no logic; datacad_mcw is a non-nullable DateTime, so when unset it
' reads as DateTime.MinValue.
Namespace UAUApi.Models.ContratoVenda
    Public Class ModeloContratoWeb

        Public Property num_mcw As Integer
        Public Property nomedoc_mcw As String
        Public Property usrcad_mcw As String
        Public Property datacad_mcw As DateTime

    End Class
End Namespace
