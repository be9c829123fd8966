' Holds three public auto-properties, one Boolean and two strings, with no logic; each stays False
' or Nothing until a caller sets it.
Imports System.Web.Script.Services
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Security.Cryptography
Imports UAU.Infra.WcfHelpers
Imports UAU.Injector
Imports UAU.DAL
Imports UAUADODB
Imports System.Data.SqlClient
Imports UAU.Dal.Interfaces

''' <summary>
''' ComClass exposes this class to COM clients, so renaming or removing a property changes that
''' interface.
''' </summary>
<Microsoft.VisualBasic.ComClass()> _
Public Class ValidaAprovacao

#Region "      Properties   "
    Public Property Validou As Boolean

    Public Property Mensagem As String

    Public Property Retorno As String

#End Region


End Class
