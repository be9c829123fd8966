' Holds the settings for one email record as a plain data object that COM clients can reach
' through the AutoDual interface. Text values and a single Boolean are stored as given, with no
' validation or parsing. The full constructor routes every argument through the Overridable
' setters. ColumnNames lazily creates its column-names object and keeps it for later calls.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL


<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class InfoUAUEmailInfo
Inherits Info

Private _NumIAgd_Imail as integer
Private _Assunto_Imail as String
Private _Mensagem_Imail as String
Private _DestEmail_Imail as String
Private _DestEmailCampo_Imail as String
''' <summary>
''' Under New(), this Boolean is False, while the string options below default to Nothing.
''' </summary>
Private _EnviarTabDados_Imail as Boolean
Private _FiltrarRegistros_Imail as String
Private _AgruparRegistros_Imail as String
''' <summary>
''' EnviarSemRegistros_Imail is held as a String rather than a Boolean, so its content is neither
''' checked nor converted here.
''' </summary>
Private _EnviarSemRegistros_Imail as String

Public Sub New()
End sub

''' <summary>
''' Sets all nine values through their properties, so a subclass overriding any setter sees them
''' here. None of them is nullable, and no getter in this class throws on an unset value.
''' </summary>
Public Sub New(NumIAgd_Imail As integer, Assunto_Imail As String, Mensagem_Imail As String, DestEmail_Imail As String, DestEmailCampo_Imail As String, EnviarTabDados_Imail As Boolean, FiltrarRegistros_Imail As String, AgruparRegistros_Imail As String, EnviarSemRegistros_Imail As String)
Me.NumIAgd_Imail = NumIAgd_Imail
Me.Assunto_Imail = Assunto_Imail
Me.Mensagem_Imail = Mensagem_Imail
Me.DestEmail_Imail = DestEmail_Imail
Me.DestEmailCampo_Imail = DestEmailCampo_Imail
Me.EnviarTabDados_Imail = EnviarTabDados_Imail
Me.FiltrarRegistros_Imail = FiltrarRegistros_Imail
Me.AgruparRegistros_Imail = AgruparRegistros_Imail
Me.EnviarSemRegistros_Imail = EnviarSemRegistros_Imail
End Sub

Public Overridable Property NumIAgd_Imail As integer
Get
Return _NumIAgd_Imail
End Get
Set(value As integer)
_NumIAgd_Imail = value
End Set
End Property

Public Overridable Property Assunto_Imail As String
Get
Return _Assunto_Imail
End Get
Set(value As String)
_Assunto_Imail = value
End Set
End Property

Public Overridable Property Mensagem_Imail As String
Get
Return _Mensagem_Imail
End Get
Set(value As String)
_Mensagem_Imail = value
End Set
End Property

Public Overridable Property DestEmail_Imail As String
Get
Return _DestEmail_Imail
End Get
Set(value As String)
_DestEmail_Imail = value
End Set
End Property

Public Overridable Property DestEmailCampo_Imail As String
Get
Return _DestEmailCampo_Imail
End Get
Set(value As String)
_DestEmailCampo_Imail = value
End Set
End Property

Public Overridable Property EnviarTabDados_Imail As Boolean
Get
Return _EnviarTabDados_Imail
End Get
Set(value As Boolean)
_EnviarTabDados_Imail = value
End Set
End Property

Public Overridable Property FiltrarRegistros_Imail As String
Get
Return _FiltrarRegistros_Imail
End Get
Set(value As String)
_FiltrarRegistros_Imail = value
End Set
End Property

Public Overridable Property AgruparRegistros_Imail As String
Get
Return _AgruparRegistros_Imail
End Get
Set(value As String)
_AgruparRegistros_Imail = value
End Set
End Property

Public Overridable Property EnviarSemRegistros_Imail As String
Get
Return _EnviarSemRegistros_Imail
End Get
Set(value As String)
_EnviarSemRegistros_Imail = value
End Set
End Property

''' <summary>
''' Stays Nothing until ColumnNames is first called, then is reused.
''' </summary>
Private buk As _InfoUAUEmail.InfoUAUEmailColumnNames
 
Public Function ColumnNames() As _InfoUAUEmail.InfoUAUEmailColumnNames
If buk Is Nothing Then
buk = New _InfoUAUEmail.InfoUAUEmailColumnNames()
End If
Return buk
End Function

End Class
