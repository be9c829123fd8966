' Carries a contract structure to the mobile API. EstruturaContratoDTO holds the company, obra,
' contract, item and service codes with their descriptions, plus a list of
' ItemEstruturaContratoDTO. Each item repeats those codes, adds its own code, description, type
' and situation, and holds a list of its own type, so items can be nested into a tree. An item's
' depth and parent key are never set directly; they are derived from the dotted string assigned to
' SequenciaEstrutura.
Namespace IntegracaoMobileAPI.Estrutura.DTOs
    ''' <summary>
    ''' One node of the structure; the SequenciaEstrutura setter keeps Nivel and ChavePai in step
    ''' with the sequence.
    ''' </summary>
    Public Class ItemEstruturaContratoDTO
        Private _Nivel As Integer
        Private _SequenciaEstrutura As String
        ''' <summary>
        ''' Holds the part of the sequence before its last dot, and stays Nothing until a dotted
        ''' sequence is assigned.
        ''' </summary>
        Private _ChavePai As String
        Private _CodigoEmpresa As Integer
        Private _CodigoObra As String
        Private _CodigoContrato As Integer
        Private _ItemContrato As Integer
        Private _CodigoServico As String
        Private _TipoEstrutura As Byte
        Private _CodigoItem As String
        Private _DescricaoItem As String
        Private _Situacao As Byte
        ''' <summary>
        ''' Child nodes; because the list holds the same type, nesting can go to any depth.
        ''' </summary>
        Private _Itens As List(Of ItemEstruturaContratoDTO)

        ''' <summary>
        ''' Itens starts as an empty list so children can be added without a null check, although
        ''' the property setter can still replace it, even with Nothing.
        ''' </summary>
        Sub New()
            Me.Itens = New List(Of ItemEstruturaContratoDTO)
        End Sub

        Public Property CodigoEmpresa As Integer
            Get
                Return _CodigoEmpresa
            End Get
            Set(ByVal value As Integer)
                _CodigoEmpresa = value
            End Set
        End Property
        Public Property CodigoObra As String
            Get
                Return _CodigoObra
            End Get
            Set(ByVal value As String)
                _CodigoObra = value
            End Set
        End Property
        Public Property CodigoContrato As Integer
            Get
                Return _CodigoContrato
            End Get
            Set(ByVal value As Integer)
                _CodigoContrato = value
            End Set
        End Property
        Public Property ItemContrato As Integer
            Get
                Return _ItemContrato
            End Get
            Set(ByVal value As Integer)
                _ItemContrato = value
            End Set
        End Property
        Public Property CodigoServico As String
            Get
                Return _CodigoServico
            End Get
            Set(ByVal value As String)
                _CodigoServico = value
            End Set
        End Property
        Public Property TipoEstrutura As Byte
            Get
                Return _TipoEstrutura
            End Get
            Set(ByVal value As Byte)
                _TipoEstrutura = value
            End Set
        End Property
        Public Property CodigoItem As String
            Get
                Return _CodigoItem
            End Get
            Set(ByVal value As String)
                _CodigoItem = value
            End Set
        End Property
        Public Property DescricaoItem As String
            Get
                Return _DescricaoItem
            End Get
            Set(ByVal value As String)
                _DescricaoItem = value
            End Set
        End Property
        Public Property Situacao As Byte
            Get
                Return _Situacao
            End Get
            Set(ByVal value As Byte)
                _Situacao = value
            End Set
        End Property
        Public Property Itens As List(Of ItemEstruturaContratoDTO)
            Get
                Return _Itens
            End Get
            Set(ByVal value As List(Of ItemEstruturaContratoDTO))
                _Itens = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning the sequence also recomputes Nivel and, when the value has a dot, ChavePai;
        ''' the value must not be Nothing, because Split and Contains are called on it.
        ''' </summary>
        Public Property SequenciaEstrutura As String
            Get
                Return _SequenciaEstrutura
            End Get
            Set(ByVal value As String)
                _SequenciaEstrutura = value
                ' Nivel is the number of dot-separated parts: 1.2.3 gives 3, 1 gives 1, and an
                ' empty string also gives 1.
                _Nivel = value.Split(CChar(".")).Count

                ' Without a dot, ChavePai is not touched, so it keeps its previous value, which is
                ' Nothing on a new instance.
                If value.Contains(".") Then
                    ' Drops everything from the last dot onward: 1.2.3 gives 1.2, and 1.2 gives 1.
                    _ChavePai = value.Remove(value.LastIndexOf("."))
                End If
            End Set
        End Property
        ''' <summary>
        ''' Read-only; it changes only through the SequenciaEstrutura setter.
        ''' </summary>
        Public ReadOnly Property Nivel As Integer
            Get
                Return _Nivel
            End Get
        End Property

        ''' <summary>
        ''' Remains Nothing for a top-level sequence such as 1, because it is only assigned when the
        ''' sequence has a dot.
        ''' </summary>
        Public ReadOnly Property ChavePai As String
            Get
                Return _ChavePai
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Root of the structure: header codes and descriptions, with the top-level items in Itens.
    ''' </summary>
    Public Class EstruturaContratoDTO
        Private _CodigoEmpresa As Integer
        Private _DescricaoEmpresa As String
        Private _CodigoObra As String
        Private _DescricaoObra As String
        Private _CodigoContrato As Integer
        Private _DescricaoContrato As String
        Private _ItemContrato As Integer
        Private _CodigoServico As String
        Private _DescricaoItemServico As String
        ''' <summary>
        ''' Top-level items only; deeper items hang from each item's own Itens.
        ''' </summary>
        Private _Itens As List(Of ItemEstruturaContratoDTO)

        ''' <summary>
        ''' Starts Itens as an empty list, the same way the item type does.
        ''' </summary>
        Sub New()
            Me.Itens = New List(Of ItemEstruturaContratoDTO)
        End Sub

        Public Property CodigoEmpresa As Integer
            Get
                Return _CodigoEmpresa
            End Get
            Set(ByVal value As Integer)
                _CodigoEmpresa = value
            End Set
        End Property
        Public Property DescricaoEmpresa As String
            Get
                Return _DescricaoEmpresa
            End Get
            Set(ByVal value As String)
                _DescricaoEmpresa = value
            End Set
        End Property
        Public Property CodigoObra As String
            Get
                Return _CodigoObra
            End Get
            Set(ByVal value As String)
                _CodigoObra = value
            End Set
        End Property
        Public Property DescricaoObra As String
            Get
                Return _DescricaoObra
            End Get
            Set(ByVal value As String)
                _DescricaoObra = value
            End Set
        End Property
        Public Property CodigoContrato As Integer
            Get
                Return _CodigoContrato
            End Get
            Set(ByVal value As Integer)
                _CodigoContrato = value
            End Set
        End Property
        Public Property DescricaoContrato As String
            Get
                Return _DescricaoContrato
            End Get
            Set(ByVal value As String)
                _DescricaoContrato = value
            End Set
        End Property
        Public Property ItemContrato As Integer
            Get
                Return _ItemContrato
            End Get
            Set(ByVal value As Integer)
                _ItemContrato = value
            End Set
        End Property
        Public Property CodigoServico As String
            Get
                Return _CodigoServico
            End Get
            Set(ByVal value As String)
                _CodigoServico = value
            End Set
        End Property
        Public Property DescricaoItemServico As String
            Get
                Return _DescricaoItemServico
            End Get
            Set(ByVal value As String)
                _DescricaoItemServico = value
            End Set
        End Property
        Public Property Itens As List(Of ItemEstruturaContratoDTO)
            Get
                Return _Itens
            End Get
            Set(ByVal value As List(Of ItemEstruturaContratoDTO))
                _Itens = value
            End Set
        End Property

    End Class
End Namespace
