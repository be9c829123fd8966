' Holds one per-user configuration record as three String values, inheriting from
' Talledex.UAU.DAL.Info, and exposes them to COM through the AutoDual class interface, which
' builds a dual interface from the public members. Values arrive either through the three-argument
' constructor or by setting properties after the empty constructor.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigUsuariosInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Usuario_cfg As String

    Private _Configuracao_cfg As String

    Private _Valor_cfg As String

    Private _columnNames As _ConfigUsuarios.ConfigUsuariosColumnNames

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so a setter overridden in a derived class runs
    ''' here, before that class's own constructor body.
    ''' </summary>
    Public Sub New(ByVal Usuario_cfg As String, ByVal Configuracao_cfg As String, ByVal Valor_cfg As String)
        Me.Usuario_cfg = Usuario_cfg
        Me.Configuracao_cfg = Configuracao_cfg
        Me.Valor_cfg = Valor_cfg
    End Sub

    Public Overridable Property Usuario_cfg() As String
        Get
            Return _Usuario_cfg
        End Get
        Set(ByVal value As String)
            _Usuario_cfg = value
        End Set
    End Property

    Public Overridable Property Configuracao_cfg() As String
        Get
            Return _Configuracao_cfg
        End Get
        Set(ByVal value As String)
            _Configuracao_cfg = value
        End Set
    End Property

    Public Overridable Property Valor_cfg() As String
        Get
            Return _Valor_cfg
        End Get
        Set(ByVal value As String)
            _Valor_cfg = value
        End Set
    End Property

    Public Function ColumnNames() As _ConfigUsuarios.ConfigUsuariosColumnNames
        ' Built on the first call and kept in the field, so every later call on the same object
        ' returns that same instance.
        If _columnNames Is Nothing Then
            _columnNames = New _ConfigUsuarios.ConfigUsuariosColumnNames
        End If
        Return _columnNames
    End Function

End Class
