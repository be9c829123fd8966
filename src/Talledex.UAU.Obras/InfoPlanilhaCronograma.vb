' Bundles company, obra, service, item, budget number, period and quantity for one cronograma
' entry; the constructor fills all seven in a single call, and the auto-properties stay writable
' afterwards.
Imports Talledex.UAU.DAL
Public Class InfoPlanilhaCronograma
    Public Property _empresa As short
    Public Property _obra As string
    Public Property _servico As string
    Public Property _item As string
    Public Property _numOrca As integer
    Public Property _periodo As Date
    Public Property _quantidade As double

    Sub New(ByVal empresa As short, ByVal obra As string, ByVal servico As string, ByVal item As string, ByVal numorca As integer, ByVal periodo As Date, ByVal quantidade As double)
        'Atribuindo os valores aos objetos
        _empresa = empresa
        _obra = obra
        _servico = servico
        _item = item
        _numOrca = numorca
        _periodo = periodo
        _quantidade = quantidade
    End Sub

End Class
