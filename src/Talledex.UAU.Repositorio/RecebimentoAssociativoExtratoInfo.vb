' Holds five values for one record (a Short, three strings and an Integer) in protected fields
' behind overridable properties, and supplies a column-names object built once per instance
' through ColumnNames. With the parameterless constructor, strings start as Nothing and numbers as
' zero. The properties store whatever they receive, with no checks or trimming.
Imports System
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class RecebimentoAssociativoExtratoInfo
    Inherits Talledex.UAU.DAL.Info

    Protected _Banco_rae As Short
    Protected _CodigoLancameno_rae As String
    Protected _DescricaoLancamento_rae As String
    Protected _CreditoDebito_rae As String
    Protected _ID_rae As Integer

    #Region "Constructors"
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Assigns through the properties, so an overriding setter in a subclass runs during
    ''' construction, before that subclass's constructor body.
    ''' </summary>
    Public Sub New(ByVal Banco_rae As Short, ByVal CodigoLancameno_rae As String, ByVal DescricaoLancamento_rae As String, ByVal CreditoDebito_rae As String, ByVal ID_rae As Integer)
        Me.Banco_rae = Banco_rae
        Me.CodigoLancameno_rae = CodigoLancameno_rae
        Me.DescricaoLancamento_rae = DescricaoLancamento_rae
        Me.CreditoDebito_rae = CreditoDebito_rae
        Me.ID_rae = ID_rae
    End Sub
    #End Region

    ''' <summary>
    ''' Short holds -32768 to 32767. A caller converting a larger Integer such as 40000 with CType
    ''' gets an OverflowException before this setter runs.
    ''' </summary>
    Public Overridable Property Banco_rae() As Short
        Get
            Return _Banco_rae
        End Get
        Set(ByVal value As Short)
            _Banco_rae = value
        End Set
    End Property

    Public Overridable Property CodigoLancameno_rae() As String
        Get
            Return _CodigoLancameno_rae
        End Get
        Set(ByVal value As String)
            _CodigoLancameno_rae = value
        End Set
    End Property

    Public Overridable Property DescricaoLancamento_rae() As String
        Get
            Return _DescricaoLancamento_rae
        End Get
        Set(ByVal value As String)
            _DescricaoLancamento_rae = value
        End Set
    End Property

    Public Overridable Property CreditoDebito_rae() As String
        Get
            Return _CreditoDebito_rae
        End Get
        Set(ByVal value As String)
            _CreditoDebito_rae = value
        End Set
    End Property

    Public Overridable Property ID_rae() As Integer
        Get
            Return _ID_rae
        End Get
        Set(ByVal value As Integer)
            _ID_rae = value
        End Set
    End Property

    Public Function ColumnNames() As _RecebimentoAssociativoExtrato.RecebimentoAssociativoExtratoColumnNames
        ' Kept per instance, so repeated calls on one object return the same column-names object.
        Static colNames As _RecebimentoAssociativoExtrato.RecebimentoAssociativoExtratoColumnNames
        If colNames Is Nothing Then
            colNames = New _RecebimentoAssociativoExtrato.RecebimentoAssociativoExtratoColumnNames()
        End If
        Return colNames
    End Function


End Class
