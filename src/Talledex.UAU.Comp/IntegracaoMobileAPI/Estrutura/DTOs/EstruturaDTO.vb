' Defines the shapes for structure data: a plain code and description pair, and a tree node whose
' level and parent key are derived from its dotted sequence string.
Imports System.Collections.Generic

Namespace IntegracaoMobileAPI.Estrutura.DTOs
    Public Class EstruturaDTO

        Public Property Codigo As Integer
        Public Property Descricao As String

    End Class

    Public Class ItemEstruturaDTO

        Private _Nivel As Integer
        Private _SequenciaEstrutura As String
        Private _ChavePai As String

        ''' <summary>
        ''' Starts Filhos as an empty list so that child nodes can be added without a null check.
        ''' </summary>
        Public Sub New()
            Filhos = New List(Of ItemEstruturaDTO)()
        End Sub

        Public Property CodigoEstrutura As Integer
        Public Property TipoEstrutura As Byte

        ''' <summary>
        ''' Setting the sequence recomputes Nivel as the count of dot-separated parts and ChavePai
        ''' as everything before the last dot, so "1.2.3" gives Nivel 3 and ChavePai "1.2". A value
        ''' without a dot gives Nivel 1 and leaves ChavePai as it was.
        ''' </summary>
        Public Property SequenciaEstrutura As String
            Get
                Return _SequenciaEstrutura
            End Get
            Set(value As String)
                _SequenciaEstrutura = value
                _Nivel = value.Split(New Char() {"."c}).Count()
                If value.Contains(".") Then
                    _ChavePai = value.Remove(value.LastIndexOf("."))
                End If
            End Set
        End Property

        Public Property CodigoItem As String
        Public Property DescricaoItem As String

        Public Property Situacao As Byte


        Public Property Filhos As List(Of ItemEstruturaDTO)

        Public ReadOnly Property Nivel As Integer
            Get
                Return _Nivel
            End Get
        End Property

        Public ReadOnly Property ChavePai As String
            Get
                Return _ChavePai
            End Get
        End Property

    End Class

End Namespace
