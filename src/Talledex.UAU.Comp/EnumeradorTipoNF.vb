' Exposes two COM-visible types, Produto (code 1) and Servico (code 2), each read returning a new
' EnumeradorBase.
Imports System.Runtime.InteropServices

<ComClass()> _
Public Class EnumeradorTipoNF
    Public ReadOnly Property Produto() As EnumeradorBase
        Get
            Return New EnumeradorBase(1, "Produto")
        End Get
    End Property

    Public ReadOnly Property Servico() As EnumeradorBase
        Get
            Return New EnumeradorBase(2, "Serviço")
        End Get
    End Property

End Class
