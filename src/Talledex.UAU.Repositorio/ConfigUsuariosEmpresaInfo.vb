' Holds a single configuration entry as four pass-through properties, exposed to COM through an
' automatically generated dual interface. The values are set either one by one after the empty
' constructor or together through the full constructor, which goes through the same properties.
' ColumnNames lazily creates and caches one column-name object.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL


<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ConfigUsuariosEmpresaInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Private rather than Protected, so subclasses can only reach these values through the
    ''' Overridable properties; CodEmp_cfg as a Short holds -32768 through 32767.
    ''' </summary>
    Private _CodEmp_cfg As Short
    Private _Usuario_cfg As String
    Private _Configuracao_cfg As String
    Private _Valor_cfg As String

    Public Sub New()
    End Sub


    ''' <summary>
    ''' Routes every argument through the Overridable setters, so any override in a subclass runs
    ''' during construction.
    ''' </summary>
    Public Sub New(ByVal CodEmp_cfg As Short, ByVal Usuario_cfg As String, ByVal Configuracao_cfg As String, ByVal Valor_cfg As String)

        Me.CodEmp_cfg = CodEmp_cfg
        Me.Usuario_cfg = Usuario_cfg
        Me.Configuracao_cfg = Configuracao_cfg
        Me.Valor_cfg = Valor_cfg

    End Sub


    Public Overridable Property CodEmp_cfg() As Short
        Get
            Return _CodEmp_cfg
        End Get
        Set(ByVal Value As Short)
            _CodEmp_cfg = Value
        End Set
    End Property

    Public Overridable Property Usuario_cfg() As String
        Get
            Return _Usuario_cfg
        End Get
        Set(ByVal Value As String)
            _Usuario_cfg = Value
        End Set
    End Property

    Public Overridable Property Configuracao_cfg() As String
        Get
            Return _Configuracao_cfg
        End Get
        Set(ByVal Value As String)
            _Configuracao_cfg = Value
        End Set
    End Property

    Public Overridable Property Valor_cfg() As String
        Get
            Return _Valor_cfg
        End Get
        Set(ByVal Value As String)
            _Valor_cfg = Value
        End Set
    End Property

    Private _ColumnNames As _ConfigUsuariosEmpresa.ConfigUsuariosEmpresaColumnNames

    Public Function ColumnNames() As _ConfigUsuariosEmpresa.ConfigUsuariosEmpresaColumnNames

        ' Created on the first call and reused on every later call on the same instance.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ConfigUsuariosEmpresa.ConfigUsuariosEmpresaColumnNames
        End If

        Return _ColumnNames

    End Function


End Class
