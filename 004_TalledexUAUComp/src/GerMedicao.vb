Imports Talledex.UAU.Repositorio

''' <summary>
''' Rules of the contract measurements (table Medicoes).
''' </summary>
Public Class GerMedicao
    Implements IDisposable

    ''' <summary>
    ''' Loads the measurement of the given company, contract and number; RowCount is 0 when there is none.
    ''' </summary>
    Public Function ConsultarMedicaoPorChave(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer) As Medicoes
        Dim objMedicoes As New Medicoes
        objMedicoes.LoadByPrimaryKey(medicao, contrato, empresa)
        Return objMedicoes
    End Function

    ''' <summary>
    ''' The approvals recorded for the measurement.
    ''' </summary>
    Public Function ConsultaAprovacaoMedicao(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer) As AprovacaoMedicao
        Dim objAprov As New AprovacaoMedicao
        With objAprov.Where
            .Empresa_apmed.Value = empresa
            .CodCont_apmed.Value = contrato
            .CodMed_apmed.Value = medicao
        End With
        objAprov.Query.Load("AND")
        Return objAprov
    End Function

    ''' <summary>
    ''' The measured inputs of one contract item in the measurement.
    ''' </summary>
    Public Function ConsultarItensMedicaoPorItemCont(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer, ByVal itemContrato As Short) As ItensMedicao
        Dim objItens As New ItensMedicao
        With objItens.Where
            .Empresa_Item.Value = empresa
            .Contrato_Item.Value = contrato
            .CodMed_Item.Value = medicao
            .ItensCont_Item.Value = itemContrato
        End With
        objItens.Query.Load("AND")
        Return objItens
    End Function

    Public Sub ExcluirVincAdiantMedicaoPorChave(ByVal empresa As Short, ByVal contrato As Integer, ByVal numAdiant As Integer, ByVal medicao As Integer)
        Dim objVinc As New VincAdiantMedicao
        objVinc.Delete(medicao, contrato, empresa, numAdiant)
    End Sub

    Public Sub GravarParcProcMedicao(ByVal parcela As ParcProcMedicaoInfo)
        Dim objParc As New ParcProcMedicao
        objParc.Insert(parcela)
    End Sub

    ''' <summary>
    ''' Fills the department and role of the user from UsrLot: the first department of the user
    ''' when departamento is empty, otherwise the user's role in that department. Both stay as
    ''' they are when the user has no such row.
    ''' </summary>
    Public Sub RetornarDeptoCargoUsuario(ByVal usuario As String, ByRef departamento As String, ByRef cargo As String)
        Dim objUsrLot As New UsrLot
        With objUsrLot.Where
            .User_ul.Value = usuario
            If If(departamento, "") <> "" Then .Depto_ul.Value = departamento
        End With
        objUsrLot.Query.AddOrderBy(UsrLot.ColumnNames.Depto_ul, WhereParameter.Dir.ASC)
        objUsrLot.Query.Load("AND")
        If objUsrLot.RowCount > 0 Then
            departamento = CStr(objUsrLot.GetColumn(UsrLot.ColumnNames.Depto_ul))
            cargo = CStr(objUsrLot.GetColumn(UsrLot.ColumnNames.Cargo_ul) & "")
        End If
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean

    Protected Overridable Sub Dispose(disposing As Boolean)
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region
End Class
