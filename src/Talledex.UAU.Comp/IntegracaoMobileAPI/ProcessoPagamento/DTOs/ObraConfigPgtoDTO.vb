Namespace IntegracaoMobileAPI.ProcessoPagamento.DTOs
''' <summary>
''' Classe que representa a entidade de ObraConfigPgto
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class ObraConfigPgtoDTO

    ''' <summary>
    ''' Carries ObraConfigPgto values only; strings stay Nothing and TipoPgto_ocpd 0 until set.
    ''' </summary>
    Public Property FormaPgto_ocpd As String

    Public Property TipoEmissaoPadrao_ocp As String

    Public Property TipoPgto_ocpd As Integer

End Class
End Namespace
