Imports System.Threading
Imports Talledex.UAU.CalculoParcelas
Imports UAUADODB

Namespace CalculoParcela

    ''' <summary>
    ''' Lets COM clients create this class. VB generates its COM interface from the public members.
    ''' </summary>
    <ComClassAttribute()>
    Public Class TesteInicializacaoSistema : Implements IDisposable

        Private ErrosAberturaSistema As List(Of Exception)
        Private SemafAberturaSistema As Semaphore
        Private TotalTesteAberturaSistema As Integer
        Private conexao As Connection

        ''' <summary>
        ''' Monta tudo que é necessário para testar os registros das DLLs.
        ''' </summary>
        ''' <param name="Tipo">1 - Execuntar todos; 2 - apenas em Enviroment; 3 - Apenas multi-threads</param>
        ''' <remarks>Reutilizar em possíveis rotinas que carregam DLLs</remarks>
        Public Sub ExecutarTestesRegistroDasDlls(Tipo As Byte, Optional cn As Connection = Nothing)
            Try
                ' Only Tipo 3 and 5 create clsGlobaisParcelas. Any other value, including 1 and 2,
                ' goes straight to the clsUAUERRO check below.
                Select Case Tipo

                    Case 2

                    Case 3, 5
                        'Resgistra no Enviroment
                        Dim c As New clsGlobaisParcelas
                        c.gstrTaxaJuros = "12345"

                End Select
                ' Runs for every Tipo. If the UAUCore component cannot be created or used, an
                ' exception is thrown here.
                Dim teste1 As UAUCore.clsUAUERRO = New UAUCore.clsUAUERRO
                teste1.lngNumber = 123

            Catch ex As Exception
                Throw

            End Try

        End Sub

        ''' <summary>
        ''' Errors go into ErrosAberturaSistema instead of being thrown. Every call counts
        ''' TotalTesteAberturaSistema down by one, whether it failed or not.
        ''' </summary>
        Private Sub ExecutarTesteDeThreadSistema(valor As Integer)
            Try
                Dim globaisParcelas As clsGlobaisParcelas = New clsGlobaisParcelas()
                globaisParcelas.ConnectionUAU = conexao
                globaisParcelas.gstrReceberSemEncargosProximoDiaUtil = "NÃO"

                globaisParcelas.gstrTaxaJuros = "13" ' SEG08
                ' A separate instance runs the Tipo 3 check on the current thread.
                Dim teste As TesteInicializacaoSistema = New TesteInicializacaoSistema()
                teste.ExecutarTestesRegistroDasDlls(3)

            Catch ex As Exception
                'hack: Evitar que aborte uma thread jogando um throw nela
                Me.ErrosAberturaSistema.Add(ex)
            End Try

            TotalTesteAberturaSistema -= 1

            ' With <= 0, the call that brings the count to zero or below releases the semaphore.
            ' If no semaphore was set, nothing is released.
            If TotalTesteAberturaSistema <= 0 AndAlso Not SemafAberturaSistema Is Nothing Then
                SemafAberturaSistema.Release()
            End If

        End Sub

        ' Para detectar chamadas redundantes
        Private disposedValue As Boolean

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then

            End If

            Me.disposedValue = True
        End Sub

        ' Este código foi adicionado por Visual Basic para implementar bem o modelo descartável.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Não altere este código. Coloque o código de limpeza em Dispose(disposing As Boolean).
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

    End Class

End Namespace
