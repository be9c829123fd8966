' Keeps three text values and two Double amounts for one entry behind plain properties that
' ComClass exposes to COM. No code here combines ValorBase with Aliquota, so any derived amount is
' the consumer's job. The scale of Aliquota is also the consumer's choice, for example 5 against
' 0.05 for the same rate. Strings start as Nothing and Doubles start as zero.
Imports System.Runtime.InteropServices

Namespace DTOs
<ComClass()>
    Public Class DTOAssistenteVendaImposto
        Implements IDisposable

        Private _Codigo As String
        Private _CAP As String
        Private _ValorBase As Double
        Private _Aliquota As Double
        Private _HistoricoLancamentoContabil As String

#Region "Propriedades"
        Property Codigo As String
            Set(value As String)
                _Codigo = value
            End Set
            Get
                Return _Codigo
            End Get
        End Property

        Property CAP As String
            Set(value As String)
                _CAP = value
            End Set
            Get
                Return _CAP
            End Get
        End Property

        Property ValorBase As Double
            Set(value As Double)
                _ValorBase = value
            End Set
            Get
                Return _ValorBase
            End Get
        End Property

        ''' <summary>
        ''' Aliquota is stored as given. A base of 1000 with 5 gives 5000 if someone multiplies
        ''' directly, but 50 if they divide by 100 first.
        ''' </summary>
        Property Aliquota As Double
            Set(value As Double)
                _Aliquota = value
            End Set
            Get
                Return _Aliquota
            End Get
        End Property

        Property HistoricoLancamentoContabil As String
            Set(value As String)
                _HistoricoLancamentoContabil = value
            End Set
            Get
                Return _HistoricoLancamentoContabil
            End Get
        End Property
#End Region

#Region "IDisposable Support"
        Private disposedValue As Boolean ' Para detectar chamadas redundantes

        ''' <summary>
        ''' Sets the flag on the first call and on any later call. Nothing is freed, so Codigo and
        ''' the other values remain readable afterwards.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                End If
            End If
            Me.disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Me.Dispose(True)
        End Sub
#End Region

    End Class
End Namespace
