' Checks, writes and removes rows of the entity by way of HistItensControleFisicoOrcamentoInfo
' objects, each of which carries the values of one row. AddNew, Insert and Alter each call
' ValidaDados first. That call rejects an info that lacks ObraOrc_hicfo, CodInsCompra_hicfo,
' Usuario_hicfo or Data_hicfo before anything reaches the base entity. AddNew copies an info into
' the loaded rows and reuses a loaded row with the same key. Insert and Alter pass the info to the
' base class, and Delete passes it to the base Delete and then drops the matching loaded row.
' GetInfoData works the other way and copies the current row into a new info.
Partial Public MustInherit Class _HistItensControleFisicoOrcamento
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "SaveData"


    ''' <summary>
    ''' Runs before every AddNew, Insert and Alter, so no invalid info reaches the base entity. An
    ''' exception from the null check reaches the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objHistItensControleFisicoOrcamentoInfo As HistItensControleFisicoOrcamentoInfo)
        Try
            ValidaDadosNotNull(objHistItensControleFisicoOrcamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Private Sub ValidaDELETE(ByVal Num_hicfo As Integer)

    End Sub

    ''' <summary>
    ''' Collects every missing required column into one comma-terminated list and throws once, so
    ''' the caller learns of all gaps together. For example, if ObraOrc_hicfo and Usuario_hicfo are
    ''' both Nothing, the list is "ObraOrc_hicfo,Usuario_hicfo," with its trailing comma kept. Only
    ''' these four columns are checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objHistItensControleFisicoOrcamentoInfo As HistItensControleFisicoOrcamentoInfo)
        Dim ColunasInvalidas As String = ""
        Try
            If objHistItensControleFisicoOrcamentoInfo.ObraOrc_hicfo Is Nothing Then ColunasInvalidas += "ObraOrc_hicfo,"
            If objHistItensControleFisicoOrcamentoInfo.CodInsCompra_hicfo Is Nothing Then ColunasInvalidas += "CodInsCompra_hicfo,"
            If objHistItensControleFisicoOrcamentoInfo.Usuario_hicfo Is Nothing Then ColunasInvalidas += "Usuario_hicfo,"
            ' Data_hicfo is a DateTime and so can't be Nothing. It is instead compared with the
            ' fixed midnight value that CDate yields, and a match counts as missing.
            If objHistItensControleFisicoOrcamentoInfo.Data_hicfo = CDate("#12:00:00 AM#") Then ColunasInvalidas += "Data_hicfo,"

            ' ExceptionValoresInvalidos gets an empty first argument and the column list as its
            ' second. If all four checks pass, the list stays empty and nothing is thrown.
            If ColunasInvalidas <> "" Then Throw (New ExceptionValoresInvalidos("", ColunasInvalidas))
        Catch ex As Exception
            Throw
        End Try
    End Sub



    ''' <summary>
    ''' Puts the info's values into the loaded rows, with upsert behaviour when rows are already
    ''' loaded. With rows loaded, the key lookup decides the case: at EOF no matching row is
    ''' current, so a blank row is added; otherwise the current row is overwritten field by field.
    ''' With no rows loaded, a row is always added. Num_hicfo is never copied, so the key of a new
    ''' row comes from the database.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objHistItensControleFisicoOrcamentoInfo As HistItensControleFisicoOrcamentoInfo)
        Try
            ValidaDados(objHistItensControleFisicoOrcamentoInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objHistItensControleFisicoOrcamentoInfo)
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' MyBase.AddNew is the base implementation called directly, so the overridable
                    ' AddNew in the main class file is not run from this path.
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            Me.EmpresaOrc_hicfo = objHistItensControleFisicoOrcamentoInfo.EmpresaOrc_hicfo
            Me.ObraOrc_hicfo = objHistItensControleFisicoOrcamentoInfo.ObraOrc_hicfo
            Me.CodOrc_hicfo = objHistItensControleFisicoOrcamentoInfo.CodOrc_hicfo
            Me.CodInsCompra_hicfo = objHistItensControleFisicoOrcamentoInfo.CodInsCompra_hicfo
            ' These four columns may be NULL: CodInsOrcado_hicfo, CategoriaCompra_hicfo,
            ' CategoriaOrcada_hicfo and CodUnOrcada_hicfo. A NULL in the info is written as
            ' SetColumnNull instead of copying whatever default value its typed property would
            ' return. The other columns are copied as values without a null test.
            If objHistItensControleFisicoOrcamentoInfo.IsColumnNull(objHistItensControleFisicoOrcamentoInfo.ColumnNames.CodInsOrcado_hicfo) Then
                MyBase.SetColumnNull(objHistItensControleFisicoOrcamentoInfo.ColumnNames.CodInsOrcado_hicfo)
            Else
                Me.CodInsOrcado_hicfo = objHistItensControleFisicoOrcamentoInfo.CodInsOrcado_hicfo
            End If
            If objHistItensControleFisicoOrcamentoInfo.IsColumnNull(objHistItensControleFisicoOrcamentoInfo.ColumnNames.CategoriaCompra_hicfo) Then
                MyBase.SetColumnNull(objHistItensControleFisicoOrcamentoInfo.ColumnNames.CategoriaCompra_hicfo)
            Else
                Me.CategoriaCompra_hicfo = objHistItensControleFisicoOrcamentoInfo.CategoriaCompra_hicfo
            End If
            If objHistItensControleFisicoOrcamentoInfo.IsColumnNull(objHistItensControleFisicoOrcamentoInfo.ColumnNames.CategoriaOrcada_hicfo) Then
                MyBase.SetColumnNull(objHistItensControleFisicoOrcamentoInfo.ColumnNames.CategoriaOrcada_hicfo)
            Else
                Me.CategoriaOrcada_hicfo = objHistItensControleFisicoOrcamentoInfo.CategoriaOrcada_hicfo
            End If
            Me.TipoControle_hicfo = objHistItensControleFisicoOrcamentoInfo.TipoControle_hicfo
            Me.Quantidade_hicfo = objHistItensControleFisicoOrcamentoInfo.Quantidade_hicfo

            Me.QuantidadeVinculada_hicfo = objHistItensControleFisicoOrcamentoInfo.QuantidadeVinculada_hicfo
            Me.QuantidadeEmPedido_hicfo = objHistItensControleFisicoOrcamentoInfo.QuantidadeEmPedido_hicfo
            Me.QuantidadeCompras_hicfo = objHistItensControleFisicoOrcamentoInfo.QuantidadeCompras_hicfo
            Me.QuantidadeEmContrato_hicfo = objHistItensControleFisicoOrcamentoInfo.QuantidadeEmContrato_hicfo

            Me.Motivo_hicfo = objHistItensControleFisicoOrcamentoInfo.Motivo_hicfo
            Me.Usuario_hicfo = objHistItensControleFisicoOrcamentoInfo.Usuario_hicfo
            Me.Data_hicfo = objHistItensControleFisicoOrcamentoInfo.Data_hicfo
            Me.NumeroControle_hicfo = objHistItensControleFisicoOrcamentoInfo.NumeroControle_hicfo
            If objHistItensControleFisicoOrcamentoInfo.IsColumnNull(objHistItensControleFisicoOrcamentoInfo.ColumnNames.CodUnOrcada_hicfo) Then
                MyBase.SetColumnNull(objHistItensControleFisicoOrcamentoInfo.ColumnNames.CodUnOrcada_hicfo)
            Else
                Me.CodUnOrcada_hicfo = objHistItensControleFisicoOrcamentoInfo.CodUnOrcada_hicfo
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the info's Num_hicfo as read after the base insert. GetInsertCommand marks Num_hicfo
    ''' as an output parameter filled from SCOPE_IDENTITY(), so this value is the key the database
    ''' assigns when the base insert writes that output back into the info.
    ''' </summary>
    Public Function Insert(ByVal objHistItensControleFisicoOrcamentoInfo As HistItensControleFisicoOrcamentoInfo) As Integer
        Try
            ValidaDados(objHistItensControleFisicoOrcamentoInfo)

            MyBase.Insert(objHistItensControleFisicoOrcamentoInfo)

            Return objHistItensControleFisicoOrcamentoInfo.Num_hicfo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks the info the same way Insert does, then hands it to the base Alter, whose command
    ''' text comes from GetUpdateCommand.
    ''' </summary>
    Public Sub Alter(ByVal objHistItensControleFisicoOrcamentoInfo As HistItensControleFisicoOrcamentoInfo)
        Try
            ValidaDados(objHistItensControleFisicoOrcamentoInfo)
            MyBase.Alter(objHistItensControleFisicoOrcamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info that carries only the key and calls the info overload. Every other column of
    ''' that info keeps its default, and only Num_hicfo matters for the delete.
    ''' </summary>
    Public Sub Delete(ByVal Num_hicfo As Integer)
        Try
            ValidaDELETE(Num_hicfo)
            Dim objHistItensControleFisicoOrcamentoInfo As New HistItensControleFisicoOrcamentoInfo
            objHistItensControleFisicoOrcamentoInfo.Num_hicfo = Num_hicfo
            Delete(objHistItensControleFisicoOrcamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs in two steps. First the base Delete takes the info, whose command from GetDeleteCommand
    ''' filters only on Num_hicfo. Then, if rows are loaded, the same key is removed from the
    ''' in-memory recordset, so the loaded rows stop showing a row that was deleted.
    ''' </summary>
    Public Sub Delete(ByVal objHistItensControleFisicoOrcamentoInfo As HistItensControleFisicoOrcamentoInfo)
        Dim HistItensControleFisicoOrcamentoObject As New HistItensControleFisicoOrcamento
        Try
            ValidaDELETE(objHistItensControleFisicoOrcamentoInfo.Num_hicfo)

            MyBase.Delete(objHistItensControleFisicoOrcamentoInfo)
            If MyBase.RowCount <> 0 Then
                ' The key lookup below moves the cursor and may change the filter. The position
                ' and filter are stored here and restored after the removal, so the caller's
                ' current row and view stay in place.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objHistItensControleFisicoOrcamentoSelecionado As New HistItensControleFisicoOrcamentoInfo
                ' A fresh info with only the key is used for the lookup, so the key alone decides
                ' the match and the caller's other values play no part.
                objHistItensControleFisicoOrcamentoSelecionado.Num_hicfo = objHistItensControleFisicoOrcamentoInfo.Num_hicfo
                MyBase.FindByPrimaryKey(objHistItensControleFisicoOrcamentoSelecionado)
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' Only the current record is removed. AcceptChanges then commits that change
                    ' to the recordset, so the removal is not kept as a pending change.
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info. When there is no current row, the Info comes
    ''' back with only its own defaults.
    ''' </summary>
    Public Function GetInfoData() As HistItensControleFisicoOrcamentoInfo
        Dim objHistItensControleFisicoOrcamentoInfo As New HistItensControleFisicoOrcamentoInfo

        ' EOF or BOF is true when there is no current row, so this test also skips a cursor
        ' that sits past the last row.
        If Not (CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Or CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF) Then
            objHistItensControleFisicoOrcamentoInfo.Num_hicfo = Me.Num_hicfo
            objHistItensControleFisicoOrcamentoInfo.EmpresaOrc_hicfo = Me.EmpresaOrc_hicfo
            objHistItensControleFisicoOrcamentoInfo.ObraOrc_hicfo = Me.ObraOrc_hicfo
            objHistItensControleFisicoOrcamentoInfo.CodOrc_hicfo = Me.CodOrc_hicfo
            objHistItensControleFisicoOrcamentoInfo.CodInsCompra_hicfo = Me.CodInsCompra_hicfo
            ' A NULL in a nullable column is not copied, so the info keeps its own default for
            ' that property rather than the value a typed getter would return for NULL.
            If Not Me.IsColumnNull("CodInsOrcado_hicfo") Then
                objHistItensControleFisicoOrcamentoInfo.CodInsOrcado_hicfo = Me.CodInsOrcado_hicfo
            End If
            If Not Me.IsColumnNull("CategoriaCompra_hicfo") Then
                objHistItensControleFisicoOrcamentoInfo.CategoriaCompra_hicfo = Me.CategoriaCompra_hicfo
            End If
            If Not Me.IsColumnNull("CategoriaOrcada_hicfo") Then
                objHistItensControleFisicoOrcamentoInfo.CategoriaOrcada_hicfo = Me.CategoriaOrcada_hicfo
            End If
            objHistItensControleFisicoOrcamentoInfo.TipoControle_hicfo = Me.TipoControle_hicfo
            objHistItensControleFisicoOrcamentoInfo.Quantidade_hicfo = Me.Quantidade_hicfo
            objHistItensControleFisicoOrcamentoInfo.QuantidadeVinculada_hicfo = Me.QuantidadeVinculada_hicfo
            objHistItensControleFisicoOrcamentoInfo.QuantidadeEmPedido_hicfo = Me.QuantidadeEmPedido_hicfo
            objHistItensControleFisicoOrcamentoInfo.QuantidadeCompras_hicfo = Me.QuantidadeCompras_hicfo
            objHistItensControleFisicoOrcamentoInfo.QuantidadeEmContrato_hicfo = Me.QuantidadeEmContrato_hicfo
            objHistItensControleFisicoOrcamentoInfo.Motivo_hicfo = Me.Motivo_hicfo
            objHistItensControleFisicoOrcamentoInfo.Usuario_hicfo = Me.Usuario_hicfo
            objHistItensControleFisicoOrcamentoInfo.Data_hicfo = Me.Data_hicfo
            objHistItensControleFisicoOrcamentoInfo.NumeroControle_hicfo = Me.NumeroControle_hicfo
            If Not Me.IsColumnNull("CodUnOrcada_hicfo") Then
                objHistItensControleFisicoOrcamentoInfo.CodUnOrcada_hicfo = Me.CodUnOrcada_hicfo
            End If

        End If

        Return objHistItensControleFisicoOrcamentoInfo
    End Function

#End Region

End Class
