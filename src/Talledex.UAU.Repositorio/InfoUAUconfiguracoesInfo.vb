' Holds one set of SMTP, proxy and SMS configuration values as a plain data object that COM
' clients can reach through the AutoDual interface. Every value is stored exactly as given, with
' no parsing, trimming or validation. None of the fields is nullable, so every getter returns
' without throwing: an unset String returns Nothing and the Boolean returns False. The backing
' fields are Protected, so a subclass can work on them directly. ColumnNames lazily builds and
' caches its column-names object.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL


<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class InfoUAUconfiguracoesInfo
Inherits Info

''' <summary>
''' Protected rather than Private, so a subclass can read or write these fields directly and bypass
''' the Overridable setters. Field and property names keep each spelling as written, including the
''' mixed IuauConf and IUAUConf endings.
''' </summary>
Protected _Remetente_IuauConf As String
Protected _Operador_IUAUConf As String
Protected _ServidorSmtp_IUAUConf As String
Protected _UsuarioSMTP_IUAUConf As String
Protected _SenhaSMTP_IUAUConf As String
''' <summary>
''' Port values are Strings, so digits stay text in this class, and any numeric conversion or range
''' check is left to the code that consumes them.
''' </summary>
Protected _PortaSMTP_IUAUConf As String
Protected _IPProxy_IUAUConf As String
Protected _PortaProxy_IUAUConf As String
Protected _UsuarioProxy_IUAUConf As String
Protected _SenhaProxy_IUAUConf As String
Protected _OperadoraSMS_IUAUConf As String
Protected _UsuarioTWW_IUAUConf As String
Protected _SenhaTWW_IUAUConf As String
''' <summary>
''' UsarSSL_IUAUConf is the only non-String field, and it is False after New() until assigned.
''' </summary>
Protected _UsarSSL_IUAUConf As Boolean
Protected _TelefoneVirtual_IUAUConf As String

Public Sub New()
End sub

''' <summary>
''' Takes the fifteen values in field order and assigns each one through its Overridable property,
''' so subclass setters run during construction. Nothing is accepted for any String argument.
''' </summary>
Public Sub New(Remetente_IuauConf As String, Operador_IUAUConf As String, ServidorSmtp_IUAUConf As String, UsuarioSMTP_IUAUConf As String, SenhaSMTP_IUAUConf As String, PortaSMTP_IUAUConf As String, IPProxy_IUAUConf As String, PortaProxy_IUAUConf As String, UsuarioProxy_IUAUConf As String, SenhaProxy_IUAUConf As String, OperadoraSMS_IUAUConf As String, UsuarioTWW_IUAUConf As String, SenhaTWW_IUAUConf As String, UsarSSL_IUAUConf As Boolean, TelefoneVirtual_IUAUConf As String)
Me.Remetente_IuauConf = Remetente_IuauConf
Me.Operador_IUAUConf = Operador_IUAUConf
Me.ServidorSmtp_IUAUConf = ServidorSmtp_IUAUConf
Me.UsuarioSMTP_IUAUConf = UsuarioSMTP_IUAUConf
Me.SenhaSMTP_IUAUConf = SenhaSMTP_IUAUConf
Me.PortaSMTP_IUAUConf = PortaSMTP_IUAUConf
Me.IPProxy_IUAUConf = IPProxy_IUAUConf
Me.PortaProxy_IUAUConf = PortaProxy_IUAUConf
Me.UsuarioProxy_IUAUConf = UsuarioProxy_IUAUConf
Me.SenhaProxy_IUAUConf = SenhaProxy_IUAUConf
Me.OperadoraSMS_IUAUConf = OperadoraSMS_IUAUConf
Me.UsuarioTWW_IUAUConf = UsuarioTWW_IUAUConf
Me.SenhaTWW_IUAUConf = SenhaTWW_IUAUConf
Me.UsarSSL_IUAUConf = UsarSSL_IUAUConf
Me.TelefoneVirtual_IUAUConf = TelefoneVirtual_IUAUConf
End Sub

''' <summary>
''' Reading any property before it is set returns Nothing for Strings and False for
''' UsarSSL_IUAUConf, because no backing field here is a Nullable.
''' </summary>
Public Overridable Property Remetente_IuauConf As String
Get
Return _Remetente_IuauConf
End Get
Set(value As String)
_Remetente_IuauConf = value
End Set
End Property

Public Overridable Property Operador_IUAUConf As String
Get
Return _Operador_IUAUConf
End Get
Set(value As String)
_Operador_IUAUConf = value
End Set
End Property

Public Overridable Property ServidorSmtp_IUAUConf As String
Get
Return _ServidorSmtp_IUAUConf
End Get
Set(value As String)
_ServidorSmtp_IUAUConf = value
End Set
End Property

Public Overridable Property UsuarioSMTP_IUAUConf As String
Get
Return _UsuarioSMTP_IUAUConf
End Get
Set(value As String)
_UsuarioSMTP_IUAUConf = value
End Set
End Property

Public Overridable Property SenhaSMTP_IUAUConf As String
Get
Return _SenhaSMTP_IUAUConf
End Get
Set(value As String)
_SenhaSMTP_IUAUConf = value
End Set
End Property

Public Overridable Property PortaSMTP_IUAUConf As String
Get
Return _PortaSMTP_IUAUConf
End Get
Set(value As String)
_PortaSMTP_IUAUConf = value
End Set
End Property

Public Overridable Property IPProxy_IUAUConf As String
Get
Return _IPProxy_IUAUConf
End Get
Set(value As String)
_IPProxy_IUAUConf = value
End Set
End Property

Public Overridable Property PortaProxy_IUAUConf As String
Get
Return _PortaProxy_IUAUConf
End Get
Set(value As String)
_PortaProxy_IUAUConf = value
End Set
End Property

Public Overridable Property UsuarioProxy_IUAUConf As String
Get
Return _UsuarioProxy_IUAUConf
End Get
Set(value As String)
_UsuarioProxy_IUAUConf = value
End Set
End Property

Public Overridable Property SenhaProxy_IUAUConf As String
Get
Return _SenhaProxy_IUAUConf
End Get
Set(value As String)
_SenhaProxy_IUAUConf = value
End Set
End Property

Public Overridable Property OperadoraSMS_IUAUConf As String
Get
Return _OperadoraSMS_IUAUConf
End Get
Set(value As String)
_OperadoraSMS_IUAUConf = value
End Set
End Property

Public Overridable Property UsuarioTWW_IUAUConf As String
Get
Return _UsuarioTWW_IUAUConf
End Get
Set(value As String)
_UsuarioTWW_IUAUConf = value
End Set
End Property

Public Overridable Property SenhaTWW_IUAUConf As String
Get
Return _SenhaTWW_IUAUConf
End Get
Set(value As String)
_SenhaTWW_IUAUConf = value
End Set
End Property

Public Overridable Property UsarSSL_IUAUConf As Boolean
Get
Return _UsarSSL_IUAUConf
End Get
Set(value As Boolean)
_UsarSSL_IUAUConf = value
End Set
End Property

Public Overridable Property TelefoneVirtual_IUAUConf As String
Get
Return _TelefoneVirtual_IUAUConf
End Get
Set(value As String)
_TelefoneVirtual_IUAUConf = value
End Set
End Property

''' <summary>
''' Cache for ColumnNames; it is created on the first call and returned unchanged afterwards.
''' </summary>
Private bui As _InfoUAUconfiguracoes.InfoUAUconfiguracoesColumnNames
 
Public Function ColumnNames() As _InfoUAUconfiguracoes.InfoUAUconfiguracoesColumnNames
If bui Is Nothing Then
bui = New _InfoUAUconfiguracoes.InfoUAUconfiguracoesColumnNames()
End If
Return bui
End Function

End Class
