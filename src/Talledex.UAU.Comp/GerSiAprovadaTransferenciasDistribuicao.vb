' Corrects one linked SI item's quantity or price by an inconsistent amount read from either an
' origin or a destination link recordset, then clears that amount in the #vinculos temporary
' table. Both statements go to the database in one batch through SqlClientEntity. The rest of the
' partial class holds disposal and the types that describe an advance being moved between
' measurements, contract items or SI processes.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Seguranca
Imports UAU.Injector
Imports Talledex.UAU.Seguranca.Classes.Login

Partial Public Class GerSiAprovada
    Implements IDisposable

#Region " Ajustes SI Vinculos "

    ''' <summary>
    ''' The caller supplies two recordsets positioned on the link row; g1g2 chooses the column to
    ''' adjust. The two decimal counts set the scale that the quantity or the price is cast to.
    ''' </summary>
    Public Sub AjustarSiDistribuicaoVinculoPL(intEmpresaSel As Integer, strObraSel As String, g1g2 As Integer,
                                              rsOrigem As Recordset, rsDestino As Recordset, intQtdeCasaDec As Integer, intPrecoCasaDec As Integer)
        '----------------------------------------------------------------------------------------
        'pegar o valor par transferir entre a Origem e o destino
        'se existir valor inconsistente do destino ele transfere para a origem
        'em outro momento o positivo será transferido ao SI de destino
        '----------------------------------------------------------------------------------------
        Dim strCmd As New System.Text.StringBuilder
        Dim dalPadrao As New SqlClientEntity
        Try
            ' Nothing can be moved when both sides are empty, so no SQL is built.
            If rsOrigem.RecordCount = 0 AndAlso rsDestino.RecordCount = 0 Then
                Exit Sub
            End If

            ' A value counts as present when it is non-null and non-empty once it is concatenated
            ' to a string, so DBNull behaves like a missing value.
            Dim blnOrigemComValor As Boolean = rsOrigem.RecordCount <> 0 AndAlso (rsOrigem.Fields("ValorInconsistente_vinc").Value & vbNullString) <> ""

            ' The method carries on only when some side has an inconsistent value. The destination
            ' is looked at only if the origin has none.
            If Not blnOrigemComValor AndAlso (rsDestino.RecordCount = 0 OrElse rsDestino.Fields("ValorInconsistente_vinc").Value & vbNullString = "") Then
                Exit Sub
            End If

            Dim rsCopia As UAUADODB.Recordset
            ' The origin is preferred. When both sides hold a value, only the origin row is
            ' applied in this call.
            If blnOrigemComValor Then
                rsCopia = rsOrigem
            Else
                rsCopia = rsDestino
            End If

            ' A g1g2 of 1 adds the amount to Qtde_itsi. Any other value adds it to Preco_itsi.
            If g1g2 = 1 Then
                ' Str always writes a period as the decimal separator, whatever the culture, and
                ' gives a leading space to positive numbers. For example, Str(2.5) gives " 2.5",
                ' so a quantity of 10 with 2 decimals becomes 12.50. The WHERE clause matches the
                ' ItemProcSi row on every key column of the link, with the month written as
                ' MM/dd/yyyy.
                strCmd.AppendLine("UPDATE ItemProcSi SET Qtde_itsi = CAST(Qtde_itsi + " & Str(rsCopia.Fields("ValorInconsistente_vinc").Value) & " AS NUMERIC(30, " & intQtdeCasaDec & ")) " &
                                "WHERE Empresa_itsi    = " & intEmpresaSel & "   AND Obra_itsi       = '" & Microsoft.VisualBasic.Replace(strObraSel, "'", "''") & "'   AND NumProc_itsi    = " & rsCopia.Fields("numseq_vinc").Value & " " &
                                "  AND InsumoProc_itsi = '" & Replace(rsCopia.Fields("Insumo_vinc").Value, "'", "''") & "' " &
                                "  AND Item_itsi       = '" & Replace(rsCopia.Fields("item_vinc").Value, "'", "''") & "' " &
                                "  AND Prod_itsi       = " & rsCopia.Fields("produto_vinc").Value & " " &
                                "  AND Contrato_itsi   = " & rsCopia.Fields("contrato_vinc").Value & " " &
                                "  AND Comp_itsi       = '" & Replace(rsCopia.Fields("servico_vinc").Value, "'", "''") & "' " &
                                "  AND InsumoPL_itsi   = '" & Replace(rsCopia.Fields("insvinc_vinc").Value, "'", "''") & "' " &
                                "  AND PLMes_itsi      = '" & Replace(Microsoft.VisualBasic.Format(rsCopia.Fields("PLMes_vinc").Value, "MM/dd/yyyy"), "'", "''") & "'")
            Else
                ' This does the same as the quantity branch, but rounds to the price scale. For
                ' example, a price of 100 plus Str(-1.255) with 2 decimals becomes CAST(98.745 AS
                ' NUMERIC(30,2)).
                strCmd.AppendLine("UPDATE ItemProcSi SET Preco_itsi = CAST(Preco_itsi + " & Str(rsCopia.Fields("ValorInconsistente_vinc").Value) & " AS NUMERIC(30, " & intPrecoCasaDec & ")) " &
                                "WHERE Empresa_itsi    = " & intEmpresaSel & "   AND Obra_itsi       = '" & Microsoft.VisualBasic.Replace(strObraSel, "'", "''") & "'   AND NumProc_itsi    = " & rsCopia.Fields("numseq_vinc").Value & " " &
                                "  AND InsumoProc_itsi = '" & Replace(rsCopia.Fields("Insumo_vinc").Value, "'", "''") & "' " &
                                "  AND Item_itsi       = '" & Replace(rsCopia.Fields("item_vinc").Value, "'", "''") & "' " &
                                "  AND Prod_itsi       = " & rsCopia.Fields("produto_vinc").Value & " " &
                                "  AND Contrato_itsi   = " & rsCopia.Fields("contrato_vinc").Value & " " &
                                "  AND Comp_itsi       = '" & Replace(rsCopia.Fields("servico_vinc").Value, "'", "''") & "' " &
                                "  AND InsumoPL_itsi   = '" & Replace(rsCopia.Fields("insvinc_vinc").Value, "'", "''") & "' " &
                                "  AND PLMes_itsi      = '" & Replace(Microsoft.VisualBasic.Format(rsCopia.Fields("PLMes_vinc").Value, "MM/dd/yyyy"), "'", "''") & "'")
            End If

            strCmd.AppendLine(";")
            ' This UPDATE has no WHERE clause, so it clears the inconsistent value on every row of
            ' #vinculos, not only the one applied. A later pass then cannot apply the same amount
            ' again.
            strCmd.AppendLine("UPDATE #vinculos
							SET ValorInconsistente_vinc = NULL;")

            ' Both statements run together in one call, so the correction and the reset go to the
            ' server as a single batch.
            dalPadrao.ExecuteSql(strCmd.ToString)
        Catch Ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' The disposing flag is never read here. The only effect is to mark the instance as disposed.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Finalization is suppressed after the disposed flag is set.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(disposing:=True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' This holds the key of a measurement: company, contract and measurement number.
    ''' </summary>
    Private Structure MedicaoVincAoProcAdiant
        Public Property Empresa As Integer
        Public Property Contrato As Integer
        Public Property Medicao As Integer
    End Structure

    ''' <summary>
    ''' This describes one transfer of an advance. It holds the source advance record, the amounts
    ''' moved or updated, the destination item or measurement, and the kind of transfer.
    ''' </summary>
    Public Class TransfAdiantMedicao

        ''' <summary>
        ''' Tipos de Transferencia utilizadas nos Itens Vinculados
        ''' </summary>
        Public Enum tipoTransf
            ''' <summary>
            ''' The explicit numbers fix the integer behind each member, so Nenhum stays 3 and the
            ''' SI-process transfer stays 4.
            ''' </summary>
            EntreItensDaMedicao = 0
            EntreMedicoes = 1
            EntreItensDoContrato = 2
            Nenhum = 3
            EntreProcSIdoContrato = 4
        End Enum

        ''' <summary>
        ''' Objeto que contem dados do Adiantamento que estão sendo transferidos
        ''' </summary>
        Public Property AdContSIOrigem As Repositorio.AdContSiInfo
        Public Property ValorTransferenciaAdcontSIMedExced As Double
        Public Property ValorAtualizacaoAdContSIMed As Double
        Public Property ItemContratoDestino As Integer
        Public Property MedicaoDestino As Integer
        ''' <summary>
        ''' Numero do Adiantamento
        ''' </summary>
        Public Property NumeroAdiantamento As Integer
        Public Property TipoTransferencia As tipoTransf

        ''' <summary>
        ''' This returns 0 when no source advance is set, and otherwise the contract item of that
        ''' advance.
        ''' </summary>
        Public Function GetItemContratoOrigem()
            If IsNothing(Me.AdContSIOrigem) Then
                Return 0
            Else
                Return Me.AdContSIOrigem.ItemCont_AdSi
            End If
        End Function

        ''' <summary>
        ''' This returns the source advance's contract number, or 0 when no advance is set.
        ''' </summary>
        Public Function GetContratoOrigem()
            If Not IsNothing(Me.AdContSIOrigem) Then
                Return Me.AdContSIOrigem.NumContrato_AdSi
            Else
                Return 0
            End If
        End Function

    End Class

    ''' <summary>
    ''' Tipos de Atualizacao utilizadas no processamento dos vinculos
    ''' </summary>
    Public Enum TipoAtualizacao
        ''' <summary>
        ''' These are implicitly numbered 0 to 2: replace the value, add to it, or subtract from it.
        ''' </summary>
        atualizarValor
        somarValor
        subtrairValor
    End Enum

#End Region 'fim ajustes si vinculos

End Class
