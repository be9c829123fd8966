' Holds one blocked e-mail entry as a DAL Info data object: a number, the address, a log number
' and a creation date. The log number and date are kept in Nullable fields behind non-nullable
' properties.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class EmailsBloqueadosInfo
    Inherits Talledex.UAU.DAL.Info

    Protected _Num_emb As Int32
    Protected _Email_emb As String
    ''' <summary>
    ''' These two fields have no value after the empty constructor. The full constructor or a
    ''' property set gives them one, and the properties offer no way to clear it again.
    ''' </summary>
    Protected _Log_emb As Nullable(Of Int32)
    Protected _DataCriacao_emb As Nullable(Of Date)

    Public Sub New()
    End Sub

    Public Sub New(Num_emb As Int32, Email_emb As String, Log_emb As Int32, DataCriacao_emb As Date)
        Me.Num_emb = Num_emb
        Me.Email_emb = Email_emb
        Me.Log_emb = Log_emb
        Me.DataCriacao_emb = DataCriacao_emb
    End Sub


    Public Overridable Property Num_emb() As Int32

        Get
            Return _Num_emb
        End Get
        Set(ByVal Value As Int32)
            _Num_emb = Value
        End Set
    End Property
    Public Overridable Property Email_emb() As String

        Get
            Return _Email_emb
        End Get
        Set(ByVal Value As String)
            _Email_emb = Value
        End Set
    End Property
    Public Overridable Property Log_emb() As Int32

        Get
            ' Nullable.Value throws InvalidOperationException while the field is empty. A caller
            ' who used New() must therefore assign Log_emb before reading it, and the same holds
            ' for DataCriacao_emb.
            Return _Log_emb.Value
        End Get
        Set(ByVal Value As Int32)

            _Log_emb = Value
        End Set
    End Property
    Public Overridable Property DataCriacao_emb() As Date

        Get
            Return _DataCriacao_emb.Value
        End Get
        Set(ByVal Value As Date)
            _DataCriacao_emb = Value
        End Set
    End Property

    Private _ColumnNames As _EmailsBloqueados.EmailsBloqueadosColumnNames
    Public Function ColumnNames() As _EmailsBloqueados.EmailsBloqueadosColumnNames

        If _ColumnNames Is Nothing Then _ColumnNames = New _EmailsBloqueados.EmailsBloqueadosColumnNames

        Return _ColumnNames

    End Function

End Class
