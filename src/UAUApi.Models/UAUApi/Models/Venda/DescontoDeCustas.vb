' Holds one discount on the costs of a sale, with three SimNao flags and a free-text note. It only
' stores values and computes nothing.
Namespace UAUApi.Models.Venda
    Public Class DescontoDeCustas
        Implements IDisposable
        Public Property Valor As Decimal
        Public Property UsuarioCadastro As String
        Public Property DataDeCadastro As Date?
        ''' <summary>
        ''' Tipo is a bare Integer while the flags use EnumeradoresVenda.SimNao, so nothing here
        ''' limits it to known values.
        ''' </summary>
        Public Property Tipo As Integer
        Public Property CobrarTaxaAdministracaoCusta As EnumeradoresVenda.SimNao
        Public Property RepassarValorParaLocador As EnumeradoresVenda.SimNao
        Public Property CobrarCPMF As EnumeradoresVenda.SimNao
        Public Property Observacao As String
        Public Property CapRepasse As String

#Region "IDisposable Support"
        Private disposed As Boolean = False
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' Dispose(False) does nothing, and only the disposing path marks the object.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposed Then
                If disposing Then
                    Me.disposed = True
                End If
            End If
        End Sub
#End Region
    End Class
End Namespace
