' Collects four string lists, Empresa, Obra, TipoParcela and StatusEscritura, that callers fill
' one item at a time through the Adicionar methods or read and replace whole through the
' properties. Each list starts empty, so adding needs no setup. A setter swaps in whatever list it
' is given, and later adds and counts then work on that list.
Option Strict On
Option Explicit On

Namespace ObjetosDeNegocio.Configuracao
    ''' <summary>
    ''' ComClass exposes this class and its public members to COM clients.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public Class ConfiguracaoGerarParcelaSeguroProUau

        Private _Empresa As List(Of String) = New List(Of String)
        Property Empresa() As List(Of String)
            Get
                Return Me._Empresa
            End Get
            Set(ByVal value As List(Of String))
                Me._Empresa = value
            End Set
        End Property

        Private _Obra As List(Of String) = New List(Of String)
        Property Obra() As List(Of String)
            Get
                Return Me._Obra
            End Get
            Set(ByVal value As List(Of String))
                Me._Obra = value
            End Set
        End Property

        Private _TipoParcela As List(Of String) = New List(Of String)
        Property TipoParcela() As List(Of String)
            Get
                Return Me._TipoParcela
            End Get
            Set(ByVal value As List(Of String))
                Me._TipoParcela = value
            End Set
        End Property

        Private _StatusEscritura As List(Of String) = New List(Of String)
        Property StatusEscritura() As List(Of String)
            Get
                Return Me._StatusEscritura
            End Get
            Set(ByVal value As List(Of String))
                Me._StatusEscritura = value
            End Set
        End Property

        ''' <summary>
        ''' Each Adicionar method appends to the list the property currently returns, so duplicates
        ''' are kept and items stay in call order.
        ''' </summary>
        Public Sub AdicionarEmpresa(ByVal empresa As String)
            Me.Empresa.Add(empresa)
        End Sub
        Public Sub AdicionarObra(ByVal obra As String)
            Me.Obra.Add(obra)
        End Sub

        Public Sub AdicionarTipoDeParcela(ByVal tipoDeParcela As String)
            Me.TipoParcela.Add(tipoDeParcela)
        End Sub

        Public Sub AdicionarStatusEscritura(ByVal statusEscritura As String)
            Me.StatusEscritura.Add(statusEscritura)
        End Sub

        ''' <summary>
        ''' Counts exist only for Empresa and Obra; the other two lists are read through their
        ''' properties.
        ''' </summary>
        Public Function RetornaQuantidadeEmpresa() As Integer
            Return Me.Empresa.Count
        End Function

        Public Function RetornaQuantidadeObra() As Integer
            Return Me.Obra.Count
        End Function
    End Class

End Namespace
