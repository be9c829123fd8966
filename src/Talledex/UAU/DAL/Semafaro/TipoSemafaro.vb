' Holds one Semafaro row as read by CarregarDadosSemaforo: its key, user, creation date and
' station. Its status is Fechado when the row exists and Aberto when it does not.
Namespace UAU.DAL.Semafaro

Public Class TipoSemafaro

    ''' <summary>
    ''' A separate type from SemafaroBD.StatusSemafaro despite equal names and values.
    ''' </summary>
    Public Enum StatusSemafaro
        Aberto = 1
        Fechado = 2
    End Enum

    Private m_id As String
    Private m_usuario As String
    Private m_data As Date
    Private m_estacao As String
    Private m_status As StatusSemafaro
    ''' <summary>
    ''' Receives ID_Semaf, the identifier number followed by the comp ID.
    ''' </summary>
    Public Property id() As String
        Get
            Return Me._id
        End Get
        Set(ByVal Value As String)
            Me._id = Value
        End Set
    End Property
    Public Property usuario() As String
        Get
            Return Me._usuario
        End Get
        Set(ByVal Value As String)
            Me._usuario = Value
        End Set
    End Property
    ''' <summary>
    ''' Comes from DataCad_Semaf, which TentarFecharSemafaro fills with the server's getdate() at
    ''' insert time.
    ''' </summary>
    Public Property data() As Date
        Get
            Return Me._data
        End Get
        Set(ByVal Value As Date)
            Me._data = Value
        End Set
    End Property
    Public Property estacao() As String
        Get
            Return Me._estacao
        End Get
        Set(ByVal Value As String)
            Me._estacao = Value
        End Set
    End Property
    Public Property status() As StatusSemafaro
        Get
            Return Me._status
        End Get
        Set(ByVal Value As StatusSemafaro)
            Me._status = Value
        End Set
    End Property

    ''' <summary>
    ''' The properties above read and write these fields.
    ''' </summary>
    Private _id As String
    Private _usuario As String
    Private _data As Date
    Private _estacao As String
    Private _status As StatusSemafaro

End Class
End Namespace
