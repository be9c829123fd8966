' Holds one flat record of keys (empresa, obra, produto, contrato, Item, Servico, Insumo and a Mes
' date) and five quantities as COM-visible read/write properties. The five Qtde_pedsi values are
' separate fields, each set on its own. Nothing here derives the MenorOuIgual or MaiorOuIgual
' figures from the Menor, Igual and Maior ones, so keeping them consistent falls to whoever fills
' the object. No property validates or computes anything.
Imports System.Runtime.InteropServices

<ComClass()>
Public Class VinculosPLItemPedido

        ''' <summary>
        ''' Short holds -32768 to 32767. A wider value must be converted before assignment, and an
        ''' out-of-range conversion throws OverflowException.
        ''' </summary>
        Private _empresa As Short
        Private _obra As String
        Private _produto As Integer
        Private _contrato As Integer
        Private _item As String
        Private _servico As String
        Private _insumo As String
        ''' <summary>
        ''' Date defaults to 1 January 0001 until set. The full date and time are kept, and nothing
        ''' truncates the value to a month boundary.
        ''' </summary>
        Private _mes As Date
        ''' <summary>
        ''' All five quantities default to 0 and accept any Double, including negatives.
        ''' </summary>
        Private _qtde_pedsi_MesMenor As Double
        Private _qtde_pedsi_MesMaior As Double
        Private _qtde_pedsi_MesIgual As Double
        Private _qtde_pedsi_MesMenorOuIgual As Double
        Private _qtde_pedsi_MesMaiorOuIgual As Double

        Public Property empresa As Short
            Get
                Return _empresa
            End Get
            Set(value As Short)
                _empresa = value
            End Set
        End Property

        Public Property obra As String
            Get
                Return _obra
            End Get
            Set(value As String)
                _obra = value
            End Set
        End Property

        Public Property produto As Integer
            Get
                Return _produto
            End Get
            Set(value As Integer)
                _produto = value
            End Set
        End Property

        Public Property contrato As Integer
            Get
                Return _contrato
            End Get
            Set(value As Integer)
                _contrato = value
            End Set
        End Property

        Public Property Item As String
            Get
                Return _item
            End Get
            Set(value As String)
                _item = value
            End Set
        End Property

        Public Property Servico As String
            Get
                Return _servico
            End Get
            Set(value As String)
                _servico = value
            End Set
        End Property

        Public Property Insumo As String
            Get
                Return _insumo
            End Get
            Set(value As String)
                _insumo = value
            End Set
        End Property

        Public Property Mes As Date
            Get
                Return _mes
            End Get
            Set(value As Date)
                _mes = value
            End Set
        End Property

        Public Property Qtde_pedsi_MesMenor As Double
            Get
                Return _qtde_pedsi_MesMenor
            End Get
            Set(value As Double)
                _qtde_pedsi_MesMenor = value
            End Set
        End Property

        Public Property Qtde_pedsi_MesMaior As Double
            Get
                Return _qtde_pedsi_MesMaior
            End Get
            Set(value As Double)
                _qtde_pedsi_MesMaior = value
            End Set
        End Property

        Public Property Qtde_pedsi_MesIgual As Double
            Get
                Return _qtde_pedsi_MesIgual
            End Get
            Set(value As Double)
                _qtde_pedsi_MesIgual = value
            End Set
        End Property

        Public Property Qtde_pedsi_MesMenorOuIgual As Double
            Get
                Return _qtde_pedsi_MesMenorOuIgual
            End Get
            Set(value As Double)
                _qtde_pedsi_MesMenorOuIgual = value
            End Set
        End Property

        ''' <summary>
        ''' The last of the five independent quantities. An unset one reads 0, the same as a stored
        ''' zero.
        ''' </summary>
        Public Property Qtde_pedsi_MesMaiorOuIgual As Double
            Get
                Return _qtde_pedsi_MesMaiorOuIgual
            End Get
            Set(value As Double)
                _qtde_pedsi_MesMaiorOuIgual = value
            End Set
        End Property


    End Class
