' Pairs a ParametrosConsultaGeral identifier with a text Valor;
' EscolhaTipoParametroVendaNumero.BuscarDados scans these for its Usuario entry.
Namespace ConsultasGerais

    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
    Public Class Parametroconsulta
        Public Property Identificador As Enumeradores.ParametrosConsultaGeral
        Public Property Valor As String

        Public Sub New()
        End Sub

    End Class

End Namespace
