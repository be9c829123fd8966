' Holds one HistoricoVersoesBDInfo record for COM callers and exposes its fields as read/write
' properties. The constructor fills the record from HistoricoVersoesBD.LoadByVersaoBancoDados(""),
' and SetHistoricoVersoesBDInfo can swap in another record. Every property reads or writes that
' record directly, so values set here change the shared object and are not saved by this class.
Imports Talledex.UAU.Repositorio

Namespace Utilitarios.Manutencoes
<Global.Microsoft.VisualBasic.ComClass()>
Public Class VersaoBancoDeDados
    ''' <summary>
    ''' Must not be Nothing when a property is used, since each accessor dereferences it; both
    ''' loading paths try to leave it set.
    ''' </summary>
    Private Info As HistoricoVersoesBDInfo

    Public Sub New()
        Try
            CarregarBanco()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' A successful load reads the record through the _HistoricoVersoesBD cast. If that gives
    ''' Nothing, the load and read are repeated once, and the second result is kept even if it is
    ''' still Nothing. A failed load leaves a new, empty record. Errors are rethrown, so the
    ''' constructor fails with them.
    ''' </summary>
    Private Sub CarregarBanco()
        Try
            Dim data As New HistoricoVersoesBD()

            If data.LoadByVersaoBancoDados("") Then
                Info = DirectCast(data, _HistoricoVersoesBD).GetInfoData()
                If Info Is Nothing Then
                    data.LoadByVersaoBancoDados("")
                    Info = DirectCast(data, _HistoricoVersoesBD).GetInfoData()
                End If
            Else
                Info = New HistoricoVersoesBDInfo()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Passing Nothing reloads from the repository instead of leaving the class without a record.
    ''' Any other object is stored as given, not copied.
    ''' </summary>
    Public Sub SetHistoricoVersoesBDInfo(m_info As HistoricoVersoesBDInfo)
        Try
            Info = m_info
            If Info Is Nothing Then
                CarregarBanco()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the same object the properties change, so the caller sees later property writes.
    ''' </summary>
    Public Function GetHistoricoVersoesBDInfo() As HistoricoVersoesBDInfo
        Return Info
    End Function

    Public Property Num_hvbd() As Integer
        Get
            Return Info.Num_hvbd
        End Get
        Set(value As Integer)
            Info.Num_hvbd = value
        End Set
    End Property
    Public Property DataAtualizacao_hvbd() As DateTime
        Get
            Return Info.DataAtualizacao_hvbd
        End Get
        Set(value As DateTime)
            Info.DataAtualizacao_hvbd = value
        End Set
    End Property
    Public Property Modulo_hvbd() As String
        Get
            Return Info.Modulo_hvbd
        End Get
        Set(value As String)
            Info.Modulo_hvbd = value
        End Set
    End Property
    Public Property VersaoMod_hvbd() As String
        Get
            Return Info.VersaoMod_hvbd
        End Get
        Set(value As String)
            Info.VersaoMod_hvbd = value
        End Set
    End Property
    Public Property Computador_hvbd() As String
        Get
            Return Info.Computador_hvbd
        End Get
        Set(value As String)
            Info.Computador_hvbd = value
        End Set
    End Property
    Public Property VersaoBD_hvbd() As String
        Get
            Return Info.VersaoBD_hvbd
        End Get
        Set(value As String)
            Info.VersaoBD_hvbd = value
        End Set
    End Property
    Public Property UsuarioUAU_hvbd() As String
        Get
            Return Info.UsuarioUAU_hvbd
        End Get
        Set(value As String)
            Info.UsuarioUAU_hvbd = value
        End Set
    End Property
    Public Property UsuarioAD_hvbd() As String
        Get
            Return Info.UsuarioAD_hvbd
        End Get
        Set(value As String)
            Info.UsuarioAD_hvbd = value
        End Set
    End Property
    Public Property VersaoUAU_hvbd() As String
        Get
            Return Info.VersaoUAU_hvbd
        End Get
        Set(value As String)
            Info.VersaoUAU_hvbd = value
        End Set
    End Property
    Public Property FlagCompativel_hvdb() As Byte
        Get
            Return Info.FlagCompativel_hvdb
        End Get
        Set(value As Byte)
            Info.FlagCompativel_hvdb = value
        End Set
    End Property
    Public Property StatusExecucao_hvdb() As Byte
        Get
            Return Info.StatusExecucao_hvdb
        End Get
        Set(value As Byte)
            Info.StatusExecucao_hvdb = value
        End Set
    End Property
End Class
End Namespace
