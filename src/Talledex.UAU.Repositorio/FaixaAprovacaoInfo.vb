' Holds one FaixaAprovacao record: five fields behind plain Overridable properties, filled one by
' one after the empty constructor or all at once by the full constructor. ValorFinal_faixaAp is
' Nullable, and its getter needs a value to have been set first. ColumnNames creates one
' FaixaAprovacaoColumnNames object per instance on first use and reuses it.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports _FaixaAprovacao

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class FaixaAprovacaoInfo
    Inherits Info

    #Region "Atributos"
    private _Num_FaixaAp As Int32
    private _NumEstAp_faixaAp As Int32
    private _ValorInicial_faixaAp As Double
    ''' <summary>
    ''' Nullable so it can be empty after New(); the full constructor always fills it.
    ''' </summary>
    private _ValorFinal_faixaAp As Nullable(Of Double)
    private _QtdeAprovacao_faixaAp As Int32

    #End Region ' Atributos

    Public Sub New()

    End Sub

    ''' <summary>
    ''' No check ties the values together. ValorInicial_faixaAp 500 with ValorFinal_faixaAp 100, or
    ''' QtdeAprovacao_faixaAp 0, is stored exactly as given.
    ''' </summary>
    Public Sub New ( _
                    ByVal Num_FaixaAp As Int32, _
                    ByVal NumEstAp_faixaAp As Int32, _
                    ByVal ValorInicial_faixaAp As Double, _
                    ByVal ValorFinal_faixaAp As Double, _
                    ByVal QtdeAprovacao_faixaAp As Int32 _
                    )
        Me.Num_FaixaAp = Num_FaixaAp
        Me.NumEstAp_faixaAp = NumEstAp_faixaAp
        Me.ValorInicial_faixaAp = ValorInicial_faixaAp
        Me.ValorFinal_faixaAp = ValorFinal_faixaAp
        Me.QtdeAprovacao_faixaAp = QtdeAprovacao_faixaAp

    End Sub

    #Region "Propriedades"
    Public Overridable Property Num_FaixaAp As Int32
        Get
            Return Me._Num_FaixaAp
        End Get
        Set
            Me._Num_FaixaAp = Value
        End Set
    End Property

    Public Overridable Property NumEstAp_faixaAp As Int32
        Get
            Return Me._NumEstAp_faixaAp
        End Get
        Set
            Me._NumEstAp_faixaAp = Value
        End Set
    End Property

    Public Overridable Property ValorInicial_faixaAp As Double
        Get
            Return Me._ValorInicial_faixaAp
        End Get
        Set
            Me._ValorInicial_faixaAp = Value
        End Set
    End Property

    Public Overridable Property ValorFinal_faixaAp As Double
        Get
            ' Reads .Value, so it throws InvalidOperationException until a value has been set.
            Return Me._ValorFinal_faixaAp.Value
        End Get
        Set
            Me._ValorFinal_faixaAp = Value
        End Set
    End Property

    Public Overridable Property QtdeAprovacao_faixaAp As Int32
        Get
            Return Me._QtdeAprovacao_faixaAp
        End Get
        Set
            Me._QtdeAprovacao_faixaAp = Value
        End Set
    End Property

    #End Region ' Propriedades

    #Region "Colunas"
    ' Singleton para ter acesso à coleção de colunas (para o uso de letra)
    Dim Colunas As FaixaAprovacaoColumnNames
    ' Construtor do singleton
    Public Function ColumnNames() As FaixaAprovacaoColumnNames
        ' Creates the object on this instance's first call and returns the same object on later
        ' calls.
        If Colunas Is Nothing Then
            Colunas = New FaixaAprovacaoColumnNames
        End If
        Return (Colunas)
    End Function 'FaixaAprovacaoColumnNames

    #End Region ' Colunas

End Class
