''' <summary>
''' Data holder for an installment hierarchy entry, with no logic; ComVisible(False) keeps the class
''' hidden from COM clients even when the assembly exposes types to COM.
''' </summary>
<Runtime.InteropServices.ComVisible(False)>
Public Class HierarquiaParcelaDTO
    Public Property Codigo As Integer
    Public Property CodigoHierarquia As Integer
    ''' <summary>
    ''' O código da parcela
    ''' </summary>
    Public Property TipoParcela As String
    Public Property DescricaoParcela As String
    Public Property Situacao As Integer
    Public Property DataCadastro As Date
    Public Property UsuarioCadastro As String

End Class
