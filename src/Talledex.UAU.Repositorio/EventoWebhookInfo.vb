' Holds an Integer code and two text values, with a parameterless constructor and one that sets
' all three. It hands out a column-names object of the nested type under _EventoWebhook, created
' on first request and reused after.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class EventoWebhookInfo
    Inherits Info

    Protected _Codigo_ewk As Integer
    Public Overridable Property Codigo_ewk() As Integer
        Get
            Return _Codigo_ewk
        End Get
        Set(ByVal Value As Integer)
            _Codigo_ewk = Value
        End Set
    End Property

    ''' <summary>
    ''' Both text values start as Nothing under the parameterless constructor and are stored as
    ''' given, with no trimming or length check.
    ''' </summary>
    Protected _Evento_ewk As String
    Public Overridable Property Evento_ewk() As String
        Get
            Return _Evento_ewk
        End Get
        Set(ByVal Value As String)
            _Evento_ewk = Value
        End Set
    End Property

    Protected _Descricao_ewk As String
    Public Overridable Property Descricao_ewk() As String
        Get
            Return _Descricao_ewk
        End Get
        Set(ByVal Value As String)
            _Descricao_ewk = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

    End Sub

    'Construtor que já inicializa os valores 
    Public Sub New( _
        ByVal Codigo_ewk As Integer, _
        ByVal Evento_ewk As String, _
        ByVal Descricao_ewk As String)
        MyBase.New()

        ' Me. targets the property, because the parameters share these names and would otherwise
        ' shadow them.
        Me.Codigo_ewk = Codigo_ewk
        Me.Evento_ewk = Evento_ewk
        Me.Descricao_ewk = Descricao_ewk
    End Sub

    Private columnNames_M As _EventoWebhook.EventoWebhookColumnNames

    Public Function ColumnNames() As _EventoWebhook.EventoWebhookColumnNames
        If columnNames_M Is Nothing Then
            columnNames_M = New _EventoWebhook.EventoWebhookColumnNames
        End If

        Return columnNames_M
    End Function
End Class
