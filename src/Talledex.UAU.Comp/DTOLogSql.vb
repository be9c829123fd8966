' Carries one logged SQL statement with its company, module, user, timestamp, success and
' asynchronous flags, duration and text.
#Region "Declarações Globais"
Option Explicit On
Option Strict On
Imports System

#End Region

Public Class DTOLogSql

#Region "Métodos de Propriedades"
    Public Property NumEmpresa_LogSQL As String
    Public Property Num_LogSQL As Integer
    Public Property NumModulo_LogSQL As Integer
    Public Property UsuarioUAU_LogSQL As String

    Public Property DataHora_LogSQL As DateTime
    Public Property ExecutouSucesso_LogSQL As Boolean
    Public Property Assincrono_LogSQL As Boolean

    ''' <summary>
    ''' Duration is plain text, so no unit or format is enforced here.
    ''' </summary>
    Public Property Duracao_LogSQL As String
    Public Property SQL_LogSQL As String
#End Region


End Class
