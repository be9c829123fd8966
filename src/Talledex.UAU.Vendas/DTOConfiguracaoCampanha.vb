''' <summary>
''' Exposed to COM. Members without an access modifier are Public by default, so they are all
''' visible to COM clients.
''' </summary>
<ComClass()>
Public Class DTOConfiguracaoCampanha : Implements IDisposable

#Region "Propriedade"
    Property DescricaoEmpresa As String
    Property AteHabiteSe As Byte
    Property TipoDesconto As Byte
    Property PorcDesconto As Double

    ''' <summary>
    ''' Kept as text with no parsing here, so the date format is up to whoever fills it.
    ''' </summary>
    Property DataCalculo As String

    Property ChaveNumVenda As String
    Property ChaveObra As String
    Property ChaveEmpresa As String

    Property TotalParcelaSelecionada As Short
    ''' <summary>
    ''' Backed by an explicit field but behaves like the auto-properties around it.
    ''' </summary>
    Property TotalParcela As Short
        Get
            Return Me._TotalParcelaVenda
        End Get
        Set(value As Short)
            Me._TotalParcelaVenda = value
        End Set
    End Property

    Property NumVenda As Integer
    Property CodigoObra As String
    Property CodigoEmpresa As Integer

    Private _TotalParcelaVenda As Short
#End Region

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then

            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
    End Sub
#End Region

End Class
