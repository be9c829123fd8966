' Holds three values (an Integer, a Short and a String) in private fields behind overridable
' properties, and hands out a column-names object that it creates on first request. Values arrive
' in one of two ways. The three-argument constructor routes each one through its property setter.
' The parameterless constructor leaves the Integer and Short at zero and the String at Nothing
' until a caller uses the setters.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class PropostaCAPInfo
    Inherits Info

    Private _NumProp_pcap As Integer

    Private _NumTipoCap_pcap As Short

    Private _CAP_pcap As String

    Public Sub New(ByVal NumProp_pcap As Integer, ByVal NumTipoCap_pcap As Short, ByVal CAP_pcap As String)
        Me.NumProp_pcap = NumProp_pcap

        Me.NumTipoCap_pcap = NumTipoCap_pcap

        Me.CAP_pcap = CAP_pcap
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overridable Property NumProp_pcap() As Integer
        Get
            Return Me._NumProp_pcap
        End Get
        Set(ByVal value As Integer)
            Me._NumProp_pcap = value
        End Set
    End Property

    Public Overridable Property NumTipoCap_pcap() As Short
        Get
            Return Me._NumTipoCap_pcap
        End Get
        Set(ByVal value As Short)
            Me._NumTipoCap_pcap = value
        End Set
    End Property

    Public Overridable Property CAP_pcap() As String
        Get
            Return Me._CAP_pcap
        End Get
        Set(ByVal value As String)
            Me._CAP_pcap = value
        End Set
    End Property

    Private colunas As _PropostaCAP.PropostaCAPColumnNames
    ''' <summary>
    ''' Creates the object on the first call, keeps it in colunas and returns that same instance on
    ''' every later call; each PropostaCAPInfo keeps its own.
    ''' </summary>
    Public Function ColumnNames() As _PropostaCAP.PropostaCAPColumnNames
        If colunas Is Nothing Then
            colunas = New _PropostaCAP.PropostaCAPColumnNames()
        End If
        Return colunas
    End Function
End Class
