' Holds discount records of contract measurements in a COM-exposed list that callers fill, filter,
' index and total. Records enter through Adicionar, either from loose arguments or by copying a
' list. In both paths a taxa of -1 is replaced by valorimposto divided by valorbase. Filtrar swaps
' the working list for a filtered copy and remembers the previous list, and LimparFiltro puts that
' remembered list back. As a result, NumeroRegistros, Item and ConsultarValorMedicao all act on
' whatever the current filter leaves.
Imports System.Linq
Imports System.Runtime.InteropServices

Namespace ContratosServicos.Classes
Public Class DescontosMedicao

    Public Property empresa As Integer
    Public Property contrato As Integer
    Public Property medicao As Integer
    Public Property servmedicao As String
    ''' <summary>
    ''' The item number is kept as text internally, while the public property reads and writes an
    ''' Integer and converts on each access.
    ''' </summary>
    Private _itemmedicao As String
    Public Property itemmedicao As Integer
        Get
            Return CInt(_itemmedicao)
        End Get
        Set(value As Integer)
            _itemmedicao = CStr(value)
        End Set
    End Property
    Public Property descricaodesconto As String
    Public Property fornecedor As Integer
    Public Property descricaofornecedor As String
    Public Property fornecedorcontrato As Boolean
    Public Property nominal As String
    Public Property tipodesconto As Byte
    Public Property tipopagamento As Byte
    Public Property tipoorigem As Byte
    Public Property datevencimento As Date
    Public Property valorimposto As Double
    Public Property valorbase As Double
    Public Property taxa As Double
    Public Property codigodesconto As String
    Public Property reajusteitem As Integer
End Class

''' <summary>
''' Published to COM. The generic Itens property and the list overload of Adicionar are hidden, so
''' COM callers use the scalar methods.
''' </summary>
<ComClass()>
Public Class ListaDescontosMedicao

    '------------------------------------------------------------
    '#VARIÁVEIS DE INSTÂNCIA
    '------------------------------------------------------------

    Private _Lista As New List(Of DescontosMedicao)
    <ComVisible(False)>
    Public Property Itens() As List(Of DescontosMedicao)
        Get
            Return _Lista
        End Get
        Set(ByVal Value As List(Of DescontosMedicao))
            _Lista = Value
        End Set
    End Property
    ''' <summary>
    ''' Holds the list as it was before the latest Filtrar call. It starts as an empty list, so
    ''' calling LimparFiltro before any Filtrar leaves the working list empty.
    ''' </summary>
    Private _ListaClone As New List(Of DescontosMedicao)

    '------------------------------------------------------------
    '#MÉTODOS DE INSTÂNCIA
    '------------------------------------------------------------

    Public Sub Adicionar(empresa As Integer,
                         contrato As Integer,
                         medicao As Integer,
                         servMedicao As String,
                         descricaodesconto As String,
                         fornecedor As Integer,
                         descricaofornecedor As String,
                         fornecedorcontrato As Boolean,
                         nominal As String,
                         datevencimento As Date,
                         tipodesconto As Byte,
                         tipopagamento As Byte,
                         valorimposto As Double,
                         valorbase As Double,
                         codigodesconto As String,
                         reajusteitem As Integer,
                         Optional taxa As Double = -1,
                         Optional itemmedicao As Integer = 0,
                         Optional tipoorigem As Byte = 0)
        Try
            Dim item = New DescontosMedicao

            item.empresa = empresa
            item.contrato = contrato
            item.medicao = medicao
            item.servmedicao = servMedicao
            ' The item number goes through the text field, so the default of 0 is stored as "0".
            item.itemmedicao = itemmedicao
            item.descricaodesconto = descricaodesconto
            item.fornecedor = fornecedor
            item.descricaofornecedor = descricaofornecedor
            item.fornecedorcontrato = fornecedorcontrato
            item.nominal = nominal
            item.datevencimento = datevencimento
            item.tipodesconto = tipodesconto
            item.tipopagamento = tipopagamento
            item.valorimposto = valorimposto
            item.valorbase = valorbase
            ' A taxa of -1 is the default and means no rate was given, so the rate is derived
            ' instead. For example, a valorimposto of 50 over a valorbase of 1000 gives a taxa of
            ' 0.05.
            If taxa = -1 Then
                ' The Double quotient is turned into text and parsed back by Double.Parse, so the
                ' stored rate is whatever that text round-trip yields.
                item.taxa = Double.Parse(item.valorimposto / valorbase)
            Else
                item.taxa = taxa
            End If
            item.codigodesconto = codigodesconto
            item.reajusteitem = reajusteitem
            item.tipoorigem = tipoorigem

            ' Every call appends, even if an identical discount is already in the list, because no
            ' duplicate check is made.
            _Lista.Add(item)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    <ComVisible(False)>
    Public Sub Adicionar(listDescontos As List(Of DescontosMedicao))
        Try
            Dim item As DescontosMedicao

            For Each _item In listDescontos
                item = New DescontosMedicao
                item.empresa = _item.empresa
                item.contrato = _item.contrato
                item.medicao = _item.medicao
                item.servmedicao = _item.servmedicao
                item.itemmedicao = _item.itemmedicao
                item.descricaodesconto = _item.descricaodesconto
                item.fornecedor = _item.fornecedor
                item.descricaofornecedor = _item.descricaofornecedor
                item.fornecedorcontrato = _item.fornecedorcontrato
                item.nominal = _item.nominal
                item.datevencimento = _item.datevencimento
                item.tipodesconto = _item.tipodesconto
                item.tipopagamento = _item.tipopagamento
                item.valorimposto = _item.valorimposto
                item.valorbase = _item.valorbase
                ' Uses the same derivation as the scalar overload. A taxa of -1 on the source
                ' becomes valorimposto / valorbase on the copy, and any other rate is copied as
                ' is.
                If _item.taxa = -1 Then
                    item.taxa = Double.Parse(_item.valorimposto / _item.valorbase)
                Else
                    item.taxa = _item.taxa
                End If
                item.codigodesconto = _item.codigodesconto
                item.reajusteitem = _item.reajusteitem
                item.tipoorigem = _item.tipoorigem
                _Lista.Add(item)
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds a discount from the arguments and hands it to List.Remove. List.Remove drops the
    ''' first element that the list's equality check matches and does nothing if none match.
    ''' </summary>
    Public Sub Remover(empresa As Integer,
                       contrato As Integer,
                       medicao As Integer,
                       servmedicao As String,
                       descricaodesconto As String,
                       fornecedor As Integer,
                       descricaofornecedor As String,
                       fornecedorcontrato As Boolean,
                       nominal As String,
                       datevencimento As Date,
                       tipodesconto As Byte,
                       tipopagamento As Byte,
                       valorimposto As Double,
                       valorbase As Double,
                       taxa As Double,
                       codigodesconto As String,
                       reajusteitem As Integer,
                       itemmedicao As Integer)
        Try
            Dim item = New DescontosMedicao

            item.empresa = empresa
            item.contrato = contrato
            item.medicao = medicao
            item.servmedicao = servmedicao
            item.itemmedicao = itemmedicao
            item.descricaodesconto = descricaodesconto
            item.fornecedor = fornecedor
            item.descricaofornecedor = descricaofornecedor
            item.fornecedorcontrato = fornecedorcontrato
            item.nominal = nominal
            item.datevencimento = datevencimento
            item.tipodesconto = tipodesconto
            item.tipopagamento = tipopagamento
            item.valorimposto = valorimposto
            item.valorbase = valorbase
            item.taxa = taxa
            item.codigodesconto = codigodesconto
            item.reajusteitem = reajusteitem

            _Lista.Remove(item)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function ConsultarValorMedicao(empresa As Integer, contrato As Integer, medicao As Integer) As Double
        Try
            ' Totals valorimposto over the discounts matching empresa, contrato and medicao in the
            ' current, possibly filtered, list. With no match, Sum returns 0.
            Dim valorMedEscolhida = _Lista.Where(Function(x) x.empresa = empresa And
                                                             x.contrato = contrato And
                                                             x.medicao = medicao).Sum(Function(y) y.valorimposto)
            Return valorMedEscolhida
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Sub Filtrar(empresa As Integer,
                       contrato As Integer,
                       medicao As Integer)
        Try
            ' Keeps a reference to the current list so LimparFiltro can restore it. A second
            ' Filtrar overwrites this reference with the already filtered list, so only the last
            ' filter can be undone.
            _ListaClone = _Lista

            ' ToList makes a new list, so discounts added while filtered go into this copy. They
            ' are dropped when LimparFiltro restores the saved list.
            _Lista = _Lista.Where(Function(x) x.empresa = empresa And
                                              x.contrato = contrato And
                                              x.medicao = medicao).ToList

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Works like the three-key Filtrar, but it matches itemmedicao exactly and compares medicao
    ''' with the chosen operator. For example, GreaterThan with a medicao of 3 keeps measurements 4
    ''' and up for that item.
    ''' </summary>
    Public Sub Filtrar(empresa As Integer,
                       contrato As Integer,
                       medicao As Integer,
                       operadormedicao As DAL.WhereParameter.Operand,
                       itemmedicao As Integer)
        Try
            _ListaClone = _Lista

            ' Operand values without a Case leave the list unfiltered, yet _ListaClone has still
            ' been reset to that list.
            Select Case operadormedicao
                Case DAL.WhereParameter.Operand.Igual
                    _Lista = _Lista.Where(Function(x) x.empresa = empresa And
                                                      x.contrato = contrato And
                                                      x.medicao = medicao And
                                                      x.itemmedicao = itemmedicao).ToList

                Case DAL.WhereParameter.Operand.GreaterThan
                    _Lista = _Lista.Where(Function(x) x.empresa = empresa And
                                                      x.contrato = contrato And
                                                      x.medicao > medicao And
                                                      x.itemmedicao = itemmedicao).ToList

                Case DAL.WhereParameter.Operand.GreaterThanOrEqual
                    _Lista = _Lista.Where(Function(x) x.empresa = empresa And
                                                      x.contrato = contrato And
                                                      x.medicao >= medicao And
                                                      x.itemmedicao = itemmedicao).ToList

                Case DAL.WhereParameter.Operand.LessThan
                    _Lista = _Lista.Where(Function(x) x.empresa = empresa And
                                                      x.contrato = contrato And
                                                      x.medicao < medicao And
                                                      x.itemmedicao = itemmedicao).ToList

                Case DAL.WhereParameter.Operand.LessThanOrEqual
                    _Lista = _Lista.Where(Function(x) x.empresa = empresa And
                                                      x.contrato = contrato And
                                                      x.medicao <= medicao And
                                                      x.itemmedicao = itemmedicao).ToList
            End Select

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function NumeroRegistros() As Integer
        Try
            ' Counts the current list, so after Filtrar it reports only the filtered records.
            Return _Lista.Count
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function Item(indice As Integer) As DescontosMedicao
        Try
            ' Negative indexes return Nothing instead of failing. An index at or past the count
            ' still throws ArgumentOutOfRangeException from the list.
            If indice > -1 Then
                Return _Lista(indice)
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Sub LimparFiltro()
        ' Calling this again without a new Filtrar changes nothing further, because _ListaClone is
        ' left as is.
        _Lista = _ListaClone
    End Sub

End Class
End Namespace
