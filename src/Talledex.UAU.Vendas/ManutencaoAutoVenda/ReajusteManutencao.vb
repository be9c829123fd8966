' Holds one request to change an index date for a company, obra code and block/stage: the index
' code, the date currently in use and the replacement date. Each property stores and returns its
' value unchanged. Nothing checks that the two dates differ or that the index code is set. The
' class is COM-visible, and its Dispose only sets a flag that no property checks.
Namespace ManutencaoAutoVenda

    <ComClass()>
    Public Class ReajusteManutencao
        Implements IDisposable

        Private disposedValue As Boolean

#Region "ATRIBUTOS COM CONTROLE DISPOSABLE"

#End Region

#Region "ATRIBUTOS GERAIS"

        Private _Empresa As Short
        Private _CodObra As String
        Private _BlocoEtapa As Integer
        Private _Indice As String
        ''' <summary>
        ''' DataIndiceOriginal and DataIndiceNova are independent fields. Both default to
        ''' DateTime.MinValue, so an unset pair compares equal.
        ''' </summary>
        Private _DataIndiceOriginal As DateTime
        Private _DataIndiceNova As DateTime

#End Region

#Region "MÉTODOS IDispose"

        ''' <summary>
        ''' The disposing branch is empty because nothing here is disposable. The flag only makes
        ''' repeated calls no-ops.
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

        Public Property Indice As String
            Get
                Return _Indice
            End Get
            Set(ByVal Value As String)
                _Indice = Value
            End Set
        End Property

        Public Property DataIndiceOriginal As DateTime
            Get
                Return _DataIndiceOriginal
            End Get
            Set(ByVal Value As DateTime)
                _DataIndiceOriginal = Value
            End Set
        End Property

        Public Property DataIndiceNova As DateTime
            Get
                Return _DataIndiceNova
            End Get
            Set(ByVal Value As DateTime)
                _DataIndiceNova = Value
            End Set
        End Property

#End Region

    End Class

End Namespace
