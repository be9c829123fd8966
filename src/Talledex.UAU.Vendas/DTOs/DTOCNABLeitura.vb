' Holds the inputs for reading a CNAB file: company, bank number and name, collection type, file
' path and reading type, with each code paired with its description. The properties have no
' validation and are exposed to COM.
Namespace DTOs
<ComClass()> _
Public Class DTOCNABLeitura
    Implements IDisposable

    Property Empresa As Integer
    Property banco As Short
    Property nomeBanco As String
    Property tipoCobranca As Byte
    Property descricaoTipoCobranca As String
    Property caminhoDoArquivo As String
    Property tipoDaLeitura As Byte
    Property descricaoTipoDaLeitura As String

#Region "IDisposable Support"

    Private disposedValue As Boolean

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

#End Region
End Class
End Namespace
