Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <exclude />
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConvenioInfo : Inherits Info
    Private _Empresa_cnv As Short
    Private _Banco_cnv As Short
    Private _Conta_cnv As String
    Private _Tipo_cnv As String
    Private _Convenio_cnv As String
    Private _Agencia_cnv As String
    Private _UsrCad_cnv As String
    Private _DataCad_cnv As DateTime
    ''' <summary>
    ''' AtivoInat_cnv is a plain Byte, unlike the two nullable fields below, so it reads 0 when
    ''' never set.
    ''' </summary>
    Private _AtivoInat_cnv As Byte
    ''' <summary>
    ''' ConfirmacaoAutomatica_cnv and UsaWorkspace_cnv start as Nothing under the parameterless
    ''' constructor. Their properties unwrap them with .Value and throw InvalidOperationException
    ''' until a value is assigned.
    ''' </summary>
    Private _ConfirmacaoAutomatica_cnv As Boolean?
    Private _UsaWorkspace_cnv As Byte?
    Private _Workspace_cnv As String

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Both nullable-backed parameters are plain Boolean and Byte values, so both nullable fields
    ''' hold values afterward and every getter works on an instance built here. Setters run through
    ''' the properties, so subclass overrides are invoked.
    ''' </summary>
    Public Sub New(ByVal Empresa_cnv As Short, ByVal Banco_cnv As Short, ByVal Conta_cnv As String, ByVal Tipo_cnv As String, ByVal Convenio_cnv As String, ByVal Agencia_cnv As String, ByVal UsrCad_cnv As String, ByVal DataCad_cnv As DateTime, ByVal AtivoInat_cnv As Byte, ByVal ConfirmacaoAutomatica_cnv As Boolean, ByVal UsaWorkspace_cnv As Byte, ByVal Workspace_cnv As String)
        Me.Empresa_cnv = Empresa_cnv
        Me.Banco_cnv = Banco_cnv
        Me.Conta_cnv = Conta_cnv
        Me.Tipo_cnv = Tipo_cnv
        Me.Convenio_cnv = Convenio_cnv
        Me.Agencia_cnv = Agencia_cnv
        Me.UsrCad_cnv = UsrCad_cnv
        Me.DataCad_cnv = DataCad_cnv
        Me.AtivoInat_cnv = AtivoInat_cnv
        Me.ConfirmacaoAutomatica_cnv = ConfirmacaoAutomatica_cnv
        Me.UsaWorkspace_cnv = UsaWorkspace_cnv
        Me.Workspace_cnv = Workspace_cnv
    End Sub

    Public Overridable Property Empresa_cnv As Short
        Get
            Return _Empresa_cnv
        End Get
        Set(ByVal value As Short)
            _Empresa_cnv = value
        End Set
    End Property

    Public Overridable Property Banco_cnv As Short
        Get
            Return _Banco_cnv
        End Get
        Set(ByVal value As Short)
            _Banco_cnv = value
        End Set
    End Property

    Public Overridable Property Conta_cnv As String
        Get
            Return _Conta_cnv
        End Get
        Set(ByVal value As String)
            _Conta_cnv = value
        End Set
    End Property

    Public Overridable Property Tipo_cnv As String
        Get
            Return _Tipo_cnv
        End Get
        Set(ByVal value As String)
            _Tipo_cnv = value
        End Set
    End Property

    Public Overridable Property Convenio_cnv As String
        Get
            Return _Convenio_cnv
        End Get
        Set(ByVal value As String)
            _Convenio_cnv = value
        End Set
    End Property

    Public Overridable Property Agencia_cnv As String
        Get
            Return _Agencia_cnv
        End Get
        Set(ByVal value As String)
            _Agencia_cnv = value
        End Set
    End Property

    Public Overridable Property UsrCad_cnv As String
        Get
            Return _UsrCad_cnv
        End Get
        Set(ByVal value As String)
            _UsrCad_cnv = value
        End Set
    End Property

    Public Overridable Property DataCad_cnv As DateTime
        Get
            Return _DataCad_cnv
        End Get
        Set(ByVal value As DateTime)
            _DataCad_cnv = value
        End Set
    End Property

    Public Overridable Property AtivoInat_cnv As Byte
        Get
            Return _AtivoInat_cnv
        End Get
        Set(ByVal value As Byte)
            _AtivoInat_cnv = value
        End Set
    End Property

    ''' <summary>
    ''' Example: after New(), reading this throws. After ConfirmacaoAutomatica_cnv = False, the
    ''' field holds False with HasValue true and the getter returns False. The property type is
    ''' plain Boolean, so a caller cannot tell unset from False without catching the exception.
    ''' </summary>
    Public Overridable Property ConfirmacaoAutomatica_cnv As Boolean
        Get
            Return _ConfirmacaoAutomatica_cnv.Value
        End Get
        Set(ByVal value As Boolean)
            _ConfirmacaoAutomatica_cnv = value
        End Set
    End Property

    ''' <summary>
    ''' Follows the same unwrap rule as ConfirmacaoAutomatica_cnv: set it before reading it.
    ''' </summary>
    Public Overridable Property UsaWorkspace_cnv As Byte
        Get
            Return _UsaWorkspace_cnv.Value
        End Get
        Set(ByVal value As Byte)
            _UsaWorkspace_cnv = value
        End Set
    End Property

    Public Overridable Property Workspace_cnv As String
        Get
            Return _Workspace_cnv
        End Get
        Set(ByVal value As String)
            _Workspace_cnv = value
        End Set
    End Property

    Private _columnNames As _Convenio.ConvenioColumnNames

    ''' <summary>
    ''' Lazily creates and caches the column-names object; each ConvenioInfo has its own.
    ''' </summary>
    Public Function ColumnNames() As _Convenio.ConvenioColumnNames
        If IsNothing(_columnNames) Then
            _columnNames = New _Convenio.ConvenioColumnNames
        End If
        Return _columnNames
    End Function

End Class
