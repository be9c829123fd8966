' Holds the inputs for moving a first-interest date: company, obra code, block/stage number and
' the new date. Each property stores and returns its value unchanged. The class is COM-visible,
' and its Dispose only flips a flag nothing else reads, so the object stays usable after disposal.
Namespace ManutencaoAutoVenda

    <ComClass()>
    Public Class PrimeiroJuroManutencao
        Implements IDisposable

        Private disposedValue As Boolean

#Region "ATRIBUTOS COM CONTROLE DISPOSABLE"

#End Region

#Region "ATRIBUTOS GERAIS"

        Private _Empresa As Short
        Private _CodObra As String
        Private _BlocoEtapa As Integer
        ''' <summary>
        ''' Stays DateTime.MinValue until set, since there is no initializer. The class keeps no
        ''' earlier date to compare it with.
        ''' </summary>
        Private _DataJuroNova As DateTime

#End Region

#Region "MÉTODOS IDispose"

        ''' <summary>
        ''' The body runs once. Nothing is released, because the class holds only value fields and a
        ''' string.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not disposedValue Then
                If disposing Then
                End If

                disposedValue = True
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
        End Sub

#End Region

#Region "PROPRIEDADES"

        Public Property Empresa As Short
            Get
                Return _Empresa
            End Get
            Set(ByVal Value As Short)
                _Empresa = Value
            End Set
        End Property

        Public Property CodObra As String
            Get
                Return _CodObra
            End Get
            Set(ByVal Value As String)
                _CodObra = Value
            End Set
        End Property

        Public Property BlocoEtapa As Integer
            Get
                Return _BlocoEtapa
            End Get
            Set(ByVal Value As Integer)
                _BlocoEtapa = Value
            End Set
        End Property

        Public Property DataJuroNova As DateTime
            Get
                Return _DataJuroNova
            End Get
            Set(ByVal Value As DateTime)
                _DataJuroNova = Value
            End Set
        End Property

#End Region

    End Class

End Namespace
