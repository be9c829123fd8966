' Keeps an in-memory list of extra amounts, each tied to a company and a contract number, for COM
' callers. ListaAcrescimos owns a list of AcrescimoContratos records. Adicionar appends to it and
' Remover deletes from it. Consultar and Item read entries back, and Count bounds a loop over Item
' from 0 to Count minus 1.
Namespace ContratosServicos.Classes
Public Class AcrescimoContratos

    Private _empresa As Integer
    Private _contrato As Integer
    Private _valor As Double

    Public Property empresa() As Integer
        Get
            Return _empresa
        End Get
        Set(ByVal value As Integer)
            _empresa = value
        End Set
    End Property

    Public Property contrato() As Integer
        Get
            Return _contrato
        End Get
        Set(ByVal value As Integer)
            _contrato = value
        End Set
    End Property

    Public Property valor() As Double
        Get
            Return _valor
        End Get
        Set(ByVal value As Double)
            _valor = value
        End Set
    End Property

End Class

<ComClass()>
Public Class ListaAcrescimos
    Private _Lista As New List(Of AcrescimoContratos)


    ''' <summary>
    ''' No duplicate check is made, so the same company and contract can be stored more than once,
    ''' and Consultar then only ever finds the earliest entry.
    ''' </summary>
    Public Sub Adicionar(ByVal empresa As Integer, ByVal contrato As Integer, ByVal valor As Double)
        Try
            Dim ObjAcrescimo As New AcrescimoContratos
            ObjAcrescimo.empresa = empresa
            ObjAcrescimo.contrato = contrato
            ObjAcrescimo.valor = valor

            _Lista.Add(ObjAcrescimo)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub Remover(ByVal empresa As Integer, ByVal contrato As Integer, ByVal valor As Double)
        Try

            Dim ObjAcrescimo As New AcrescimoContratos
            ObjAcrescimo.empresa = empresa
            ObjAcrescimo.contrato = contrato
            ObjAcrescimo.valor = valor

            ' All three fields must match, and the amount must match by exact Double equality.
            ' Only the first match is removed. When nothing matches, the list is left unchanged.
            Dim index As Integer = _Lista.FindIndex(Function(x) x.empresa = ObjAcrescimo.empresa And x.contrato = ObjAcrescimo.contrato And x.valor = ObjAcrescimo.valor)
            If index <> -1 Then
                _Lista.RemoveAt(index)
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function Consultar(ByVal empresa As Integer, ByVal contrato As Integer) As AcrescimoContratos
        Try

            ' The amount is ignored here, so the first entry added for that company and contract
            ' wins. The stored object itself is returned, so setting its properties changes the
            ' list entry.
            Dim index As Integer = _Lista.FindIndex(Function(x) x.empresa = empresa And x.contrato = contrato)
            If index <> -1 Then

                Return _Lista(index)
            Else

                Return Nothing
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function Item(ByVal indice As Integer) As AcrescimoContratos
        Try
            ' Only a negative index gives Nothing. An index of Count or more fails in the List
            ' indexer with ArgumentOutOfRangeException, and the Catch rethrows it.
            If indice > -1 Then

                Return _Lista(indice)
            Else

                Return Nothing
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function Count() As Integer
        Return _Lista.Count
    End Function


End Class
End Namespace
