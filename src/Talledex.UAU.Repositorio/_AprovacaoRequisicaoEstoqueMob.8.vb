' Holds the column-name object that ColumnNamesCOM creates once and returns on every later call.
Option Strict On

Imports Microsoft.VisualBasic
Imports System.Data.SqlClient

Imports UAUADODB

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _AprovacaoRequisicaoEstoqueMob

	Private cc As AprovacaoRequisicaoEstoqueMobColumnNames
End Class
