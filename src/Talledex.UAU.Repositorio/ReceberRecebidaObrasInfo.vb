' Holds five columns of a record ending in _rrco as a COM-visible Info subclass, with private
' non-nullable fields behind Overridable pass-through properties and a column-names object cached
' by ColumnNames.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ReceberRecebidaObrasInfo
    Inherits Info

Dim _NumRrcp_rrco As Integer 
Dim _Empresa_rrco As Int16 
Dim _Obra_rrco As String 
''' <summary>
''' Both Boolean flags are False after New(), so an unset flag can't be told apart from one
''' explicitly set to False.
''' </summary>
Dim _MesFechadoContabilidade_rrco As Boolean 
Dim _ProcessamentoCompleto_rrco As Boolean 

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties in field order. Every field is non-nullable, so
    ''' no getter here can throw for a missing value.
    ''' </summary>
    Public Sub New(ByVal NumRrcp_rrco As Integer, ByVal Empresa_rrco As Int16, ByVal Obra_rrco As String, ByVal MesFechadoContabilidade_rrco As Boolean, ByVal ProcessamentoCompleto_rrco As Boolean)
        Me.NumRrcp_rrco = NumRrcp_rrco
        Me.Empresa_rrco = Empresa_rrco
        Me.Obra_rrco = Obra_rrco
        Me.MesFechadoContabilidade_rrco = MesFechadoContabilidade_rrco
        Me.ProcessamentoCompleto_rrco = ProcessamentoCompleto_rrco
    End Sub

    Public Overridable Property NumRrcp_rrco() As Integer
        Get
            Return _NumRrcp_rrco
        End Get
        Set(ByVal value As Integer)
            _NumRrcp_rrco = value
        End Set
    End Property
    Public Overridable Property Empresa_rrco() As Int16
        Get
            Return _Empresa_rrco
        End Get
        Set(ByVal value As Int16)
            _Empresa_rrco = value
        End Set
    End Property
    Public Overridable Property Obra_rrco() As String
        Get
            Return _Obra_rrco
        End Get
        Set(ByVal value As String)
            _Obra_rrco = value
        End Set
    End Property
    Public Overridable Property MesFechadoContabilidade_rrco() As Boolean
        Get
            Return _MesFechadoContabilidade_rrco
        End Get
        Set(ByVal value As Boolean)
            _MesFechadoContabilidade_rrco = value
        End Set
    End Property
    Public Overridable Property ProcessamentoCompleto_rrco() As Boolean
        Get
            Return _ProcessamentoCompleto_rrco
        End Get
        Set(ByVal value As Boolean)
            _ProcessamentoCompleto_rrco = value
        End Set
    End Property

    ''' <summary>
    ''' Stays Nothing until ColumnNames first runs.
    ''' </summary>
    Private clx As _ReceberRecebidaObras.ReceberRecebidaObrasColumnNames

    ''' <summary>
    ''' The first call builds the column-names object, and later calls on the same object return
    ''' that instance.
    ''' </summary>
    Public Function ColumnNames() As _ReceberRecebidaObras.ReceberRecebidaObrasColumnNames
        If clx Is Nothing Then
            clx = New _ReceberRecebidaObras.ReceberRecebidaObrasColumnNames
        End If
        Return clx
    End Function

End Class
