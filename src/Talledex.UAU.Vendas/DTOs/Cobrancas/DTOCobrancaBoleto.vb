' Holds the installment list and the user string that ICobrancaBoleto exposes. The constructor
' starts the list empty, so AdicionarParcelaBoleto can append without a null check.
Imports Talledex.UAU.Dal.Interfaces.Dto


Namespace DTOs.Cobrancas
	Public Class DTOCobrancaBoleto
        Implements ICobrancaBoleto

        Public Property Parcelas As List(Of IParcelasBoleto) Implements ICobrancaBoleto.Parcelas
        Public Property UsuarioCadastro As String Implements ICobrancaBoleto.UsuarioCadastro

        Public Sub New()
            Parcelas = New List(Of IParcelasBoleto)
        End Sub


        Public Sub AdicionarParcelaBoleto(item As IParcelasBoleto)
            Parcelas.Add(item)
        End Sub
    End Class


End Namespace
