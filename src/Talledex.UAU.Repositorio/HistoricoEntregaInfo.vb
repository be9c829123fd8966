' Carries the eleven values of one HistoricoEntrega record on an Info subclass, exposed to COM
' through an automatically generated dual class interface, with no validation or computation.
' Unlike the other record classes here, its backing fields are Protected, so a derived class can
' read or write them directly without going through the Overridable properties. DtAtividade_Hen,
' Qtde_Hen and NumProc_Hen are Nullable-backed and throw InvalidOperationException on read until
' assigned. ColumnNames lazily caches one companion object per instance.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class HistoricoEntregaInfo
    Inherits Info

#Region "Construtores"

    ''' <summary>
    ''' Leaves strings Nothing and the plain numeric fields 0, and leaves the three Nullable-backed
    ''' fields empty, so their getters throw until set.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Each argument goes through its property setter, so setter overrides run during construction.
    ''' Once this constructor finishes, all three Nullable-backed properties hold a value.
    ''' </summary>
    Public Sub New(Empresa_Hen As Int16, NumIns_Hen As String, Entrega_Hen As Int32, NumOC_Hen As Int32, Obra_Hen As String, DtAtividade_Hen As DateTime, Qtde_Hen As Double, NumProc_Hen As Int32, Usuario_Hen As String, QtdeCancelada_Hen As Double, Preco_Hen As Double)

        Me.Empresa_Hen = Empresa_Hen
        Me.NumIns_Hen = NumIns_Hen
        Me.Entrega_Hen = Entrega_Hen
        Me.NumOC_Hen = NumOC_Hen
        Me.Obra_Hen = Obra_Hen
        Me.DtAtividade_Hen = DtAtividade_Hen
        Me.Qtde_Hen = Qtde_Hen
        Me.NumProc_Hen = NumProc_Hen
        Me.Usuario_Hen = Usuario_Hen
        Me.QtdeCancelada_Hen = QtdeCancelada_Hen
        Me.Preco_Hen = Preco_Hen

    End Sub

#End Region

#Region "Propriedades"


    ''' <summary>
    ''' Protected rather than Private: a subclass that writes this field directly skips any override
    ''' of the matching setter.
    ''' </summary>
    Protected _Empresa_Hen As Int16
    Public Overridable Property Empresa_Hen() As Int16
        Get
            Return Me._Empresa_Hen
        End Get
        Set(ByVal Value As Int16)
            Me._Empresa_Hen = Value
        End Set
    End Property

    Protected _NumIns_Hen As String
    Public Overridable Property NumIns_Hen() As String
        Get
            Return Me._NumIns_Hen
        End Get
        Set(ByVal Value As String)
            Me._NumIns_Hen = Value
        End Set
    End Property

    Protected _Entrega_Hen As Int32
    Public Overridable Property Entrega_Hen() As Int32
        Get
            Return Me._Entrega_Hen
        End Get
        Set(ByVal Value As Int32)
            Me._Entrega_Hen = Value
        End Set
    End Property

    Protected _NumOC_Hen As Int32
    Public Overridable Property NumOC_Hen() As Int32
        Get
            Return Me._NumOC_Hen
        End Get
        Set(ByVal Value As Int32)
            Me._NumOC_Hen = Value
        End Set
    End Property

    Protected _Obra_Hen As String
    Public Overridable Property Obra_Hen() As String
        Get
            Return Me._Obra_Hen
        End Get
        Set(ByVal Value As String)
            Me._Obra_Hen = Value
        End Set
    End Property

    ''' <summary>
    ''' Because this Nullable field is Protected, a subclass can assign Nothing to it directly,
    ''' after which the getter's .Value throws again. The public setter, by contrast, always stores
    ''' a present value.
    ''' </summary>
    Protected _DtAtividade_Hen As Nullable(Of DateTime)
    Public Overridable Property DtAtividade_Hen() As DateTime
        Get
            Return Me._DtAtividade_Hen.Value
        End Get
        Set(ByVal Value As DateTime)
            Me._DtAtividade_Hen = New Nullable(Of DateTime)(Value)
        End Set
    End Property

    ''' <summary>
    ''' Qtde_Hen is Nullable-backed while QtdeCancelada_Hen is a plain Double, so an unset Qtde_Hen
    ''' throws on read whereas an unset QtdeCancelada_Hen reads as 0.
    ''' </summary>
    Protected _Qtde_Hen As Nullable(Of Double)
    Public Overridable Property Qtde_Hen() As Double
        Get
            Return Me._Qtde_Hen.Value
        End Get
        Set(ByVal Value As Double)
            Me._Qtde_Hen = New Nullable(Of Double)(Value)
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for an Int32: setting 0 makes it readable as 0, and it throws only while never
    ''' assigned.
    ''' </summary>
    Protected _NumProc_Hen As Nullable(Of Int32)
    Public Overridable Property NumProc_Hen() As Int32
        Get
            Return Me._NumProc_Hen.Value
        End Get
        Set(ByVal Value As Int32)
            Me._NumProc_Hen = New Nullable(Of Int32)(Value)
        End Set
    End Property

    Protected _Usuario_Hen As String
    Public Overridable Property Usuario_Hen() As String
        Get
            Return Me._Usuario_Hen
        End Get
        Set(ByVal Value As String)
            Me._Usuario_Hen = Value
        End Set
    End Property

    Protected _QtdeCancelada_Hen As Double
    Public Overridable Property QtdeCancelada_Hen() As Double
        Get
            Return Me._QtdeCancelada_Hen
        End Get
        Set(ByVal Value As Double)
            Me._QtdeCancelada_Hen = Value
        End Set
    End Property

    Protected _Preco_Hen As Double
    Public Overridable Property Preco_Hen() As Double
        Get
            Return Me._Preco_Hen
        End Get
        Set(ByVal Value As Double)
            Me._Preco_Hen = Value
        End Set
    End Property


#End Region

#Region " Column Names "

    ''' <summary>
    ''' Stays Nothing until the first ColumnNames call fills it.
    ''' </summary>
    Private _ColumnNames As _HistoricoEntrega.HistoricoEntregaColumnNames

    ''' <summary>
    ''' Creates the companion object only on the first call and returns the cached one afterwards,
    ''' so repeated calls on one instance allocate nothing new.
    ''' </summary>
    Public Function ColumnNames() As _HistoricoEntrega.HistoricoEntregaColumnNames

        If _ColumnNames Is Nothing Then
            _ColumnNames = New _HistoricoEntrega.HistoricoEntregaColumnNames()
        End If

        Return _ColumnNames

    End Function
#End Region

End Class
