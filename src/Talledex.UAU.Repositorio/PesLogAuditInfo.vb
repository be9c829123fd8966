' Carries one PesLogAudit row as a COM-visible data object: a code, an origin string, a user, a
' timestamp, a Byte action value and three optional codes. The optional codes are stored as
' Integer? but exposed as Integer, so each throws on read until it is set, while Acao_PLog is a
' plain Byte that defaults to 0. ColumnNames gives out a DAL column-name helper that is created
' once per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual derives a dual COM interface from the public members, so their layout is visible to COM
''' clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class PesLogAuditInfo
    Inherits Info

#Region "Atributos"

    ''' <summary>
    ''' Protected fields let derived classes bypass the property setters; writing Nothing into a
    ''' nullable one makes its getter throw again.
    ''' </summary>
    Protected _Cod_PLog As Integer
    Protected _Origem_PLog As String
    Protected _UsrCad_PLog As String
    ''' <summary>
    ''' CodPes_PLog, CodProspect_PLog and CodClgpd_Plog are Nothing until assigned.
    ''' </summary>
    Protected _CodPes_PLog As Integer?
    Protected _DtCad_PLog As DateTime
    ''' <summary>
    ''' Non-nullable, so an unassigned action reads as 0 rather than failing.
    ''' </summary>
    Protected _Acao_PLog As Byte
    Protected _CodProspect_PLog As Integer?
    Protected _CodClgpd_Plog As Integer?

#End Region

#Region "Construtores"

    ''' <summary>
    ''' Leaves Cod_PLog and Acao_PLog at 0, DtCad_PLog at DateTime.MinValue, the strings at Nothing
    ''' and the three optional codes at Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' All eight values pass through the Overridable setters, so derived overrides run during
    ''' construction; afterwards none of the getters can throw.
    ''' </summary>
    Public Sub New(ByVal Cod_PLog As Integer, ByVal Origem_PLog As String, ByVal UsrCad_PLog As String, ByVal CodPes_PLog As Integer, ByVal DtCad_PLog As DateTime, ByVal Acao_PLog As Byte, ByVal CodProspect_PLog As Integer, ByVal CodClgpd_Plog As Integer)
        Me.Cod_PLog = Cod_PLog
        Me.Origem_PLog = Origem_PLog
        Me.UsrCad_PLog = UsrCad_PLog
        Me.CodPes_PLog = CodPes_PLog
        Me.DtCad_PLog = DtCad_PLog
        Me.Acao_PLog = Acao_PLog
        Me.CodProspect_PLog = CodProspect_PLog
        Me.CodClgpd_Plog = CodClgpd_Plog
    End Sub
#End Region

#Region "Propriedades"

    Public Overridable Property Cod_PLog() As Integer
        Get
            Return _Cod_PLog
        End Get
        Set(ByVal Value As Integer)
            _Cod_PLog = Value
        End Set
    End Property

    Public Overridable Property Origem_PLog() As String
        Get
            Return _Origem_PLog
        End Get
        Set(ByVal Value As String)
            _Origem_PLog = Value
        End Set
    End Property

    Public Overridable Property UsrCad_PLog() As String
        Get
            Return _UsrCad_PLog
        End Get
        Set(ByVal Value As String)
            _UsrCad_PLog = Value
        End Set
    End Property

    Public Overridable Property CodPes_PLog() As Integer
        Get
            Return _CodPes_PLog.Value
        End Get
        Set(ByVal Value As Integer)
            _CodPes_PLog = Value
        End Set
    End Property

    Public Overridable Property DtCad_PLog() As DateTime
        Get
            Return _DtCad_PLog
        End Get
        Set(ByVal Value As DateTime)
            _DtCad_PLog = Value
        End Set
    End Property

    Public Overridable Property Acao_PLog() As Byte
        Get
            Return _Acao_PLog
        End Get
        Set(ByVal Value As Byte)
            _Acao_PLog = Value
        End Set
    End Property

    Public Overridable Property CodProspect_PLog() As Integer
        Get
            ' Reads .Value; for example, after New PesLogAuditInfo() with only CodPes_PLog = 7
            ' set, this getter still throws InvalidOperationException.
            Return _CodProspect_PLog.Value
        End Get
        Set(ByVal Value As Integer)
            _CodProspect_PLog = Value
        End Set
    End Property

    Public Overridable Property CodClgpd_Plog() As Integer
        Get
            Return _CodClgpd_Plog.Value
        End Get
        Set(ByVal Value As Integer)
            _CodClgpd_Plog = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Per-instance cache for ColumnNames, empty until first requested.
    ''' </summary>
    Private _columnNames As _PesLogAudit.PesLogAuditColumnNames
    Public Function ColumnNames() As _PesLogAudit.PesLogAuditColumnNames
        ' Creates the helper on the first call only; the same object is returned afterwards.
        If (_columnNames Is Nothing) Then
            _columnNames = New _PesLogAudit.PesLogAuditColumnNames()
        End If
        Return _columnNames
    End Function

End Class
