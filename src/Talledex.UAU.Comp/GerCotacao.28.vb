' Declares enumTipoAvaliacao with three explicitly numbered values, zero to two, nested in partial
' GerCotacao.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient


Partial Public Class GerCotacao

    Public Enum enumTipoAvaliacao
        avaliacao_Global = 0
        avaliacao_Entrega = 1
        avaliacao_Qualidade = 2
    End Enum

End Class
