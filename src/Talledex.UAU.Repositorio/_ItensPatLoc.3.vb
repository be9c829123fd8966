' Copies the fields of one ItensPatLocInfo object into the current row of this entity, and back
' out again. Inserts, alters and deletes are first checked with ValidaDados or ValidaDELETE and
' then passed to the SqlClientEntity base. After a delete, the locally loaded rows are updated to
' match. EmpLoc, ObraLoc, CodLoc and NumPat form the key that AddNew and Delete search with
' through FindByPrimaryKey. That search moves the position of DefaultView, which is the shared
' state every method here reads or writes. Nested classes supply one ADO parameter factory and one
' column-name string for each column, and AddNew and GetInfoData rely on those names matching the
' row's columns.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ItensPatLoc
    Inherits SqlClientEntity

#Region "AddNew, Edit, Delete com informações do Objeto ItensPatLoc"
    '''------------------------------------------------------------------------------------------------
    ''' Descrição do Método  : (AddNew)  Adiciona um novo registro baseado nas informaçães de um objeto ItensPatLoc
    ''' Data da Criação      : 5/31/2007,    
    '''  Parâmetros           Tipo                        Descrição
    '''<param name="objItensPatLocInfo">ItensPatLocInfo</param>
    ''' Mudanças
    '''   Data da Mudança    Por                Descrição
    ''' throws System.Exception
    '''------------------------------------------------------------------------------------------------
    Public Overloads Sub AddNew(ByVal objItensPatLocInfo As ItensPatLocInfo)

        Try
            ' ValidaDados runs before any row is added or searched for. If it throws, the entity's
            ' rows and current position are left exactly as they were.
            ValidaDados(objItensPatLocInfo)

            ' With no rows loaded there is nothing to search, so a row is added straight away.
            ' Every assignment below then targets that new row.
            If Me.RowCount = 0 Then
                Me.AddNew()
            Else
                ' The four key values of the info object are searched for among the loaded rows.
                ' The EOF test below treats a search that ends at EOF as a miss. Otherwise the row
                ' found stays current and is overwritten instead of being duplicated, which makes
                ' this an add-or-update on the local rows. Example: if a row with the same EmpLoc,
                ' ObraLoc, CodLoc and NumPat is already loaded, RowCount stays the same and that
                ' row takes the new values.
                Me.FindByPrimaryKey(objItensPatLocInfo)

                ' EOF after the search means no loaded row carries these four keys. A fresh row is
                ' added and becomes the target of the assignments that follow.
                If Me.DefaultView.EOF Then
                    Me.AddNew()
                End If

            End If

            ' The key columns and the next two are copied with no null check, in the same order as
            ' GetInfoData reads them. The four keys written here are the same four that
            ' FindByPrimaryKey was just given, so a found row keeps its key.
            Me.EmpLoc_ItensLoc = objItensPatLocInfo.EmpLoc_ItensLoc
            Me.ObraLoc_ItensLoc = objItensPatLocInfo.ObraLoc_ItensLoc
            Me.CodLoc_ItensLoc = objItensPatLocInfo.CodLoc_ItensLoc
            Me.NumPat_ItensLoc = objItensPatLocInfo.NumPat_ItensLoc
            Me.CodIns_ItensLoc = objItensPatLocInfo.CodIns_ItensLoc
            Me.NumSolic_ItensLoc = objItensPatLocInfo.NumSolic_ItensLoc

            'Verifica se 'PrecoLoc_ItensLoc' é  nulo
            If objItensPatLocInfo.IsColumnNull(objItensPatLocInfo.ColumnNames().PrecoLoc_ItensLoc) Then
                ' A null in the source is written to the row as null rather than skipped. When an
                ' existing row was found above, this stops its old value from surviving the
                ' update. Every nullable column below follows the same test-then-copy pattern,
                ' using the name from ColumnNames() for both the test and SetColumnNull.
                Me.SetColumnNull(objItensPatLocInfo.ColumnNames().PrecoLoc_ItensLoc)
            Else
                Me.PrecoLoc_ItensLoc = objItensPatLocInfo.PrecoLoc_ItensLoc
            End If
            'Verifica se 'DataIni_ItensLoc' é  nulo
            If objItensPatLocInfo.IsColumnNull(objItensPatLocInfo.ColumnNames().DataIni_ItensLoc) Then
                Me.SetColumnNull(objItensPatLocInfo.ColumnNames().DataIni_ItensLoc)
            Else
                Me.DataIni_ItensLoc = objItensPatLocInfo.DataIni_ItensLoc
            End If
            'Verifica se 'DataFim_ItensLoc' é  nulo
            If objItensPatLocInfo.IsColumnNull(objItensPatLocInfo.ColumnNames().DataFim_ItensLoc) Then
                ' Worked case: the source has DataFim null and the found row held a date. After
                ' this step the row's DataFim is null. If the source holds a date, that date
                ' replaces whatever the row had.
                Me.SetColumnNull(objItensPatLocInfo.ColumnNames().DataFim_ItensLoc)
            Else
                Me.DataFim_ItensLoc = objItensPatLocInfo.DataFim_ItensLoc
            End If

            If objItensPatLocInfo.IsColumnNull(objItensPatLocInfo.ColumnNames().Status_ItensLoc) Then
                Me.SetColumnNull(objItensPatLocInfo.ColumnNames().Status_ItensLoc)
            Else
                ' Status_ItensLoc goes through the same null rule as the other optional columns;
                ' its parameter below is a TinyInt.
                Me.Status_ItensLoc = objItensPatLocInfo.Status_ItensLoc
            End If
            'Verifica se 'UsrAlt_ItensLoc' é  nulo
            If objItensPatLocInfo.IsColumnNull(objItensPatLocInfo.ColumnNames().UsrAlt_ItensLoc) Then
                Me.SetColumnNull(objItensPatLocInfo.ColumnNames().UsrAlt_ItensLoc)
            Else
                Me.UsrAlt_ItensLoc = objItensPatLocInfo.UsrAlt_ItensLoc
            End If
            'Verifica se 'DataAlt_ItensLoc' é  nulo
            If objItensPatLocInfo.IsColumnNull(objItensPatLocInfo.ColumnNames().DataAlt_ItensLoc) Then
                Me.SetColumnNull(objItensPatLocInfo.ColumnNames().DataAlt_ItensLoc)
            Else
                Me.DataAlt_ItensLoc = objItensPatLocInfo.DataAlt_ItensLoc
            End If

            'Verifica se 'UsrEntr_ItensLoc' é  nulo
            If objItensPatLocInfo.IsColumnNull(objItensPatLocInfo.ColumnNames().UsrEntr_ItensLoc) Then
                Me.SetColumnNull(objItensPatLocInfo.ColumnNames().UsrEntr_ItensLoc)
            Else
                Me.UsrEntr_ItensLoc = objItensPatLocInfo.UsrEntr_ItensLoc
            End If
            'Verifica se 'UsrDev_ItensLoc' é  nulo
            If objItensPatLocInfo.IsColumnNull(objItensPatLocInfo.ColumnNames().UsrDev_ItensLoc) Then
                Me.SetColumnNull(objItensPatLocInfo.ColumnNames().UsrDev_ItensLoc)
            Else
                Me.UsrDev_ItensLoc = objItensPatLocInfo.UsrDev_ItensLoc
            End If

            'Verifica se 'DataEntr_ItensLoc' é  nulo
            If objItensPatLocInfo.IsColumnNull(objItensPatLocInfo.ColumnNames().DataEntr_ItensLoc) Then
                Me.SetColumnNull(objItensPatLocInfo.ColumnNames().DataEntr_ItensLoc)
            Else
                Me.DataEntr_ItensLoc = objItensPatLocInfo.DataEntr_ItensLoc
            End If
            'Verifica se 'DataDev_ItensLoc' é  nulo
            If objItensPatLocInfo.IsColumnNull(objItensPatLocInfo.ColumnNames().DataDev_ItensLoc) Then
                Me.SetColumnNull(objItensPatLocInfo.ColumnNames().DataDev_ItensLoc)
            Else
                Me.DataDev_ItensLoc = objItensPatLocInfo.DataDev_ItensLoc
            End If
            'Verifica se 'Obs_ItensLoc' é  nulo
            If objItensPatLocInfo.IsColumnNull(objItensPatLocInfo.ColumnNames().Obs_ItensLoc) Then
                Me.SetColumnNull(objItensPatLocInfo.ColumnNames().Obs_ItensLoc)
            Else
                Me.Obs_ItensLoc = objItensPatLocInfo.Obs_ItensLoc
            End If

            'Verifica se 'Anexos_ItensLoc' é  nulo
            If objItensPatLocInfo.IsColumnNull(objItensPatLocInfo.ColumnNames().Anexos_ItensLoc) Then
                Me.SetColumnNull(objItensPatLocInfo.ColumnNames().Anexos_ItensLoc)
            Else
                ' Anexos_ItensLoc is a TinyInt column by its parameter definition. It is copied
                ' with the same null rule as the columns around it.
                Me.Anexos_ItensLoc = objItensPatLocInfo.Anexos_ItensLoc
            End If

            'Verifica se 'UsrReceb_ItensLoc' é  nulo
            If objItensPatLocInfo.IsColumnNull(objItensPatLocInfo.ColumnNames().UsrReceb_ItensLoc) Then
                Me.SetColumnNull(objItensPatLocInfo.ColumnNames().UsrReceb_ItensLoc)
            Else
                Me.UsrReceb_ItensLoc = objItensPatLocInfo.UsrReceb_ItensLoc
            End If
            'Verifica se 'DataReceb_ItensLoc' é  nulo
            If objItensPatLocInfo.IsColumnNull(objItensPatLocInfo.ColumnNames().DataReceb_ItensLoc) Then
                Me.SetColumnNull(objItensPatLocInfo.ColumnNames().DataReceb_ItensLoc)
            Else
                Me.DataReceb_ItensLoc = objItensPatLocInfo.DataReceb_ItensLoc
            End If
            'Verifica se 'DataCadReceb_ItensLoc' é  nulo
            If objItensPatLocInfo.IsColumnNull(objItensPatLocInfo.ColumnNames().DataCadReceb_ItensLoc) Then
                Me.SetColumnNull(objItensPatLocInfo.ColumnNames().DataCadReceb_ItensLoc)
            Else
                Me.DataCadReceb_ItensLoc = objItensPatLocInfo.DataCadReceb_ItensLoc
            End If
            'Verifica se 'ObsReceb_ItensLoc' é  nulo
            If objItensPatLocInfo.IsColumnNull(objItensPatLocInfo.ColumnNames().ObsReceb_ItensLoc) Then
                Me.SetColumnNull(objItensPatLocInfo.ColumnNames().ObsReceb_ItensLoc)
            Else
                Me.ObsReceb_ItensLoc = objItensPatLocInfo.ObsReceb_ItensLoc
            End If
            'Verifica se 'ObsDev_ItensLoc' é  nulo
            If objItensPatLocInfo.IsColumnNull(objItensPatLocInfo.ColumnNames().ObsDev_ItensLoc) Then
                Me.SetColumnNull(objItensPatLocInfo.ColumnNames().ObsDev_ItensLoc)
            Else
                Me.ObsDev_ItensLoc = objItensPatLocInfo.ObsDev_ItensLoc
            End If

            'Verifica se 'CodRespEq_ItensLoc' é  nulo
            If objItensPatLocInfo.IsColumnNull(objItensPatLocInfo.ColumnNames().CodRespEq_ItensLoc) Then
                Me.SetColumnNull(objItensPatLocInfo.ColumnNames().CodRespEq_ItensLoc)
            Else
                ' CodRespEq_ItensLoc and DataRespEq_ItensLoc are copied independently. A null in
                ' one does not clear the other, so the row can end up with only one of the pair
                ' set.
                Me.CodRespEq_ItensLoc = objItensPatLocInfo.CodRespEq_ItensLoc
            End If
            'Verifica se 'DataRespEq_ItensLoc' é  nulo
            If objItensPatLocInfo.IsColumnNull(objItensPatLocInfo.ColumnNames().DataRespEq_ItensLoc) Then
                Me.SetColumnNull(objItensPatLocInfo.ColumnNames().DataRespEq_ItensLoc)
            Else
                Me.DataRespEq_ItensLoc = objItensPatLocInfo.DataRespEq_ItensLoc
            End If
            'Verifica se 'CodLocArm_ItensLoc' é  nulo
            If objItensPatLocInfo.IsColumnNull(objItensPatLocInfo.ColumnNames().CodLocArm_ItensLoc) Then
                Me.SetColumnNull(objItensPatLocInfo.ColumnNames().CodLocArm_ItensLoc)
            Else
                Me.CodLocArm_ItensLoc = objItensPatLocInfo.CodLocArm_ItensLoc
            End If

            ' QtdeTempoLoc_ItensLoc and PrecoLocImprodutivo_Pat have no IsColumnNull test, unlike
            ' the columns around them. Whatever the info object's properties return is written to
            ' the row, even when the source column is null.
            Me.QtdeTempoLoc_ItensLoc = objItensPatLocInfo.QtdeTempoLoc_ItensLoc

            ' This column ends in _Pat rather than _ItensLoc, and Parameters and ColumnNames use
            ' the same spelling. A rename has to be made in all three places, and in GetInfoData,
            ' to keep them matched.
            Me.PrecoLocImprodutivo_Pat = objItensPatLocInfo.PrecoLocImprodutivo_Pat

            'Verifica se 'ValorAcresc_ItensLoc' é  nulo
            If objItensPatLocInfo.IsColumnNull(objItensPatLocInfo.ColumnNames().ValorAcresc_ItensLoc) Then
                ' ValorAcresc_ItensLoc and ValorDesc_ItensLoc are the last columns this method
                ' fills. ValorTotal_ItensLoc, which has a parameter and a column name further
                ' down, is not assigned here.
                Me.SetColumnNull(objItensPatLocInfo.ColumnNames().ValorAcresc_ItensLoc)
            Else
                Me.ValorAcresc_ItensLoc = objItensPatLocInfo.ValorAcresc_ItensLoc
            End If


            'Verifica se 'ValorDesc_ItensLoc' é  nulo
            If objItensPatLocInfo.IsColumnNull(objItensPatLocInfo.ColumnNames().ValorDesc_ItensLoc) Then
                Me.SetColumnNull(objItensPatLocInfo.ColumnNames().ValorDesc_ItensLoc)
            Else
                Me.ValorDesc_ItensLoc = objItensPatLocInfo.ValorDesc_ItensLoc
            End If

        Catch ex As System.Exception
            ' Throw with no argument rethrows the caught exception with its original stack trace.
            ' Callers therefore receive whatever ValidaDados, the lookup or a property setter
            ' raised. The fields of the current row are written only to this object; the method
            ' itself makes no Insert or Alter call.
            Throw
        End Try

    End Sub

    '''------------------------------------------------------------------------------------------------
    ''' Descrição do Método  : (Insert) Efetua um insert baseado nas informaçães de um objeto ItensPatLoc
    ''' Data da Criação      : 5/31/2007
    ''' Parâmetros           Tipo                        Descrição
    ''' <param name="objItensPatLocInfo">ItensPatLocInfo</param>
    ''' Mudanças
    '''   Data da Mudança    Por                Descrição
    ''' throws System.Exception
    '''------------------------------------------------------------------------------------------------
    Public Overloads Sub Insert(ByVal objItensPatLocInfo As ItensPatLocInfo)
        Try
            ' Validation comes first, so invalid data throws before MyBase.Insert is reached.
            ValidaDados(objItensPatLocInfo)

            ' The whole info object is passed to the SqlClientEntity Insert overload. This
            ' method's only addition is the ValidaDados step in front of it.
            MyBase.Insert(objItensPatLocInfo)

        Catch ex As System.Exception
            Throw
        End Try

    End Sub

    '''------------------------------------------------------------------------------------------------
    ''' Descrição do Método  : (Alter) Efetua a alteração em um registro(Atualiza todos os registro) baseado nas informaçães de um objeto ItensPatLoc
    ''' Data da Criação      : 5/31/2007
    ''' Parâmetros           Tipo                        Descrição
    ''' <param name="objItensPatLocInfo">ItensPatLocInfo</param>
    ''' Mudanças
    '''   Data da Mudança    Por                Descrição
    ''' throws System.Exception
    '''------------------------------------------------------------------------------------------------
    Public Overloads Sub Alter(ByVal objItensPatLocInfo As ItensPatLocInfo)
        Try
            ' Same shape as Insert: ValidaDados runs first, and an exception from it stops
            ' MyBase.Alter from being called.
            ValidaDados(objItensPatLocInfo)

            ' The whole info object goes to the base Alter overload. Unlike AddNew, nothing here
            ' touches the locally loaded rows.
            MyBase.Alter(objItensPatLocInfo)

        Catch ex As System.Exception
            ' Rethrows unchanged, as in the other methods.
            Throw
        End Try

    End Sub

    '''------------------------------------------------------------------------------------------------
    ''' Descrição do Método  : (Delete) Exclui um registro baseado nas informações de um objeto
    ''' Data da Criação      : 5/31/2007
    '''  Parâmetros           Tipo                        Descrição
    ''' <param name="CodLoc_ItensLoc">Int32</param>
    ''' <param name="EmpLoc_ItensLoc">Int16</param>
    ''' <param name="NumPat_ItensLoc">Int32</param>
    ''' <param name="ObraLoc_ItensLoc">String</param>
    ''' Mudanças
    '''   Data da Mudança    Por                Descrição
    ''' throws System.Exception
    '''------------------------------------------------------------------------------------------------
    Public Overloads Sub Delete(ByVal CodLoc_ItensLoc As Integer, ByVal EmpLoc_ItensLoc As Short, ByVal NumPat_ItensLoc As Integer, ByVal ObraLoc_ItensLoc As String)

        ' The parameters come in the order CodLoc, EmpLoc, NumPat, ObraLoc, which differs from the
        ' column order EmpLoc, ObraLoc, CodLoc, NumPat. Callers passing arguments by position must
        ' follow the signature.
        Try
            ' The keys are checked before the object is built. Delete(info) checks them again with
            ' the same four values, so ValidaDELETE runs twice on this path.
            ValidaDELETE(CodLoc_ItensLoc, EmpLoc_ItensLoc, NumPat_ItensLoc, ObraLoc_ItensLoc)

            ' Only the four key properties are set, and the rest keep the defaults of a new
            ' ItensPatLocInfo. The shown path of Delete(info) reads only these four before
            ' reaching the base delete.
            Dim objItensPatLocInfo As New ItensPatLocInfo

            With objItensPatLocInfo

                .EmpLoc_ItensLoc = EmpLoc_ItensLoc
                .ObraLoc_ItensLoc = ObraLoc_ItensLoc
                .CodLoc_ItensLoc = CodLoc_ItensLoc
                .NumPat_ItensLoc = NumPat_ItensLoc

            End With
            ' Passes to the object overload, which performs both the base delete and the removal
            ' from the loaded rows.
            Delete(objItensPatLocInfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    '''------------------------------------------------------------------------------------------------
    ''' Descrição do Método  : (Delete) Exclui um registro baseado nas informações de um objeto  ItensPatLoc
    ''' Data da Criação      : 5/31/2007,
    '''  Parâmetros           Tipo                        Descrição
    ''' <param name="objItensPatLocInfo">ItensPatLocInfo</param>
    ''' Mudanças
    '''   Data da Mudança    Por                Descrição
    ''' throws System.Exception
    '''------------------------------------------------------------------------------------------------

    Public Overloads Sub Delete(ByVal objItensPatLocInfo As ItensPatLocInfo)

        Dim objCriteria As New ItensPatLoc
        Dim objItensPatLocInfoFind As ItensPatLocInfo

        Try
            ' The keys are read from the object and passed in the order ValidaDELETE takes them:
            ' CodLoc, EmpLoc, NumPat, ObraLoc.
            ValidaDELETE(objItensPatLocInfo.CodLoc_ItensLoc, objItensPatLocInfo.EmpLoc_ItensLoc, objItensPatLocInfo.NumPat_ItensLoc, objItensPatLocInfo.ObraLoc_ItensLoc)

            ' The base delete runs before the local removal. If it throws, the loaded rows and
            ' position stay unchanged.
            MyBase.Delete(objItensPatLocInfo)

            ' With no loaded rows there is nothing to remove locally. Saving the position,
            ' searching and restoring are all skipped.
            If Me.RowCount = 0 Then
                Exit Sub
            End If
            ' Position and filter are saved before FindByPrimaryKey moves the cursor, so
            ' RestaurarPosicaoFiltro can put them back afterwards. These two calls form a pair
            ' around the search and removal.
            Me.ArmazenarPosicaoEFiltro()

            ' A separate find object holding just the four keys is built, so the caller's object
            ' is not handed to the lookup. The search receives only key values.
            objItensPatLocInfoFind = New ItensPatLocInfo
            With objItensPatLocInfoFind
                .EmpLoc_ItensLoc = objItensPatLocInfo.EmpLoc_ItensLoc
                .ObraLoc_ItensLoc = objItensPatLocInfo.ObraLoc_ItensLoc
                .CodLoc_ItensLoc = objItensPatLocInfo.CodLoc_ItensLoc
                .NumPat_ItensLoc = objItensPatLocInfo.NumPat_ItensLoc
            End With
            Me.FindByPrimaryKey(objItensPatLocInfoFind)

            ' Not at EOF means a loaded row matched the keys. That row is removed from the view
            ' and the change accepted, both with adAffectCurrent, the flag that limits each call
            ' to the found row. If nothing matched, the loaded rows are left as they were.
            If Not Me.DefaultView.EOF Then
                Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
            End If

            ' Runs whether or not a row was found, returning the view to the saved position and
            ' filter.
            Me.RestaurarPosicaoFiltro()
        Catch ex As System.Exception
            ' Rethrows with the original stack trace.
            Throw
        End Try

    End Sub

    '''------------------------------------------------------------------------------------------------
    ''' Descrição do Método  : (GetInfoData) Resgata informações do registro atual e coloca em um objeto  ItensPatLoc
    ''' Data da Criação      : 5/31/2007
    ''' Mudanças
    '''   Data da Mudança    Por                Descrição
    ''' throws System.Exception
    '''------------------------------------------------------------------------------------------------
    Public Function GetInfoData() As ItensPatLocInfo

        ' The object is created before the position check, so this function never returns Nothing.
        Dim objItensPatLocInfo As New ItensPatLocInfo

        ' Fields are read only when neither EOF nor BOF is true. With no current row, at EOF or
        ' BOF, the empty object is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' The keys, CodIns and NumSolic are read without null checks, mirroring AddNew.
            ' Reading a row and passing the result to AddNew writes these same columns back in the
            ' same order.
            objItensPatLocInfo.EmpLoc_ItensLoc = EmpLoc_ItensLoc
            objItensPatLocInfo.ObraLoc_ItensLoc = ObraLoc_ItensLoc
            objItensPatLocInfo.CodLoc_ItensLoc = CodLoc_ItensLoc
            objItensPatLocInfo.NumPat_ItensLoc = NumPat_ItensLoc
            objItensPatLocInfo.CodIns_ItensLoc = CodIns_ItensLoc
            objItensPatLocInfo.NumSolic_ItensLoc = NumSolic_ItensLoc

            'Verifica se 'PrecoLoc_ItensLoc' é  nulo
            ' A null column leaves the matching property of the returned object unassigned.
            If Not Me.IsColumnNull("PrecoLoc_ItensLoc") Then
                objItensPatLocInfo.PrecoLoc_ItensLoc = PrecoLoc_ItensLoc
            End If
            'Verifica se 'DataIni_ItensLoc' é  nulo
            If Not Me.IsColumnNull("DataIni_ItensLoc") Then
                ' Column names here are string literals, while AddNew takes them from
                ' ColumnNames(). The literals must equal the ItensPatLocColumnNames values, or the
                ' two methods would test different columns.
                objItensPatLocInfo.DataIni_ItensLoc = DataIni_ItensLoc
            End If
            'Verifica se 'DataFim_ItensLoc' é  nulo
            If Not Me.IsColumnNull("DataFim_ItensLoc") Then
                objItensPatLocInfo.DataFim_ItensLoc = DataFim_ItensLoc
            End If

            'Verifica se 'Status_ItensLoc' é  nulo
            If Not Me.IsColumnNull("Status_ItensLoc") Then
                ' A null Status_ItensLoc in the row leaves the property unset on the result, so
                ' the caller gets no distinct value for it.
                objItensPatLocInfo.Status_ItensLoc = Status_ItensLoc
            End If
            'Verifica se 'UsrAlt_ItensLoc' é  nulo
            If Not Me.IsColumnNull("UsrAlt_ItensLoc") Then
                objItensPatLocInfo.UsrAlt_ItensLoc = UsrAlt_ItensLoc
            End If
            'Verifica se 'DataAlt_ItensLoc' é  nulo
            If Not Me.IsColumnNull("DataAlt_ItensLoc") Then
                objItensPatLocInfo.DataAlt_ItensLoc = DataAlt_ItensLoc
            End If

            'Verifica se 'UsrEntr_ItensLoc' é  nulo
            If Not Me.IsColumnNull("UsrEntr_ItensLoc") Then
                objItensPatLocInfo.UsrEntr_ItensLoc = UsrEntr_ItensLoc
            End If
            'Verifica se 'UsrDev_ItensLoc' é  nulo
            If Not Me.IsColumnNull("UsrDev_ItensLoc") Then
                objItensPatLocInfo.UsrDev_ItensLoc = UsrDev_ItensLoc
            End If

            'Verifica se 'DataEntr_ItensLoc' é  nulo
            If Not Me.IsColumnNull("DataEntr_ItensLoc") Then
                objItensPatLocInfo.DataEntr_ItensLoc = DataEntr_ItensLoc
            End If
            'Verifica se 'DataDev_ItensLoc' é  nulo
            If Not Me.IsColumnNull("DataDev_ItensLoc") Then
                objItensPatLocInfo.DataDev_ItensLoc = DataDev_ItensLoc
            End If
            'Verifica se 'Obs_ItensLoc' é  nulo
            If Not Me.IsColumnNull("Obs_ItensLoc") Then
                objItensPatLocInfo.Obs_ItensLoc = Obs_ItensLoc
            End If
            'Verifica se 'Anexos_ItensLoc' é  nulo
            If Not Me.IsColumnNull("Anexos_ItensLoc") Then
                ' Anexos_ItensLoc is read under the same rule; only a non-null row value reaches
                ' the result.
                objItensPatLocInfo.Anexos_ItensLoc = Anexos_ItensLoc
            End If

            'Verifica se 'UsrReceb_ItensLoc' é  nulo
            If Not Me.IsColumnNull("UsrReceb_ItensLoc") Then
                objItensPatLocInfo.UsrReceb_ItensLoc = UsrReceb_ItensLoc
            End If
            'Verifica se 'DataReceb_ItensLoc' é  nulo
            If Not Me.IsColumnNull("DataReceb_ItensLoc") Then
                objItensPatLocInfo.DataReceb_ItensLoc = DataReceb_ItensLoc
            End If
            'Verifica se 'DataCadReceb_ItensLoc' é  nulo
            If Not Me.IsColumnNull("DataCadReceb_ItensLoc") Then
                objItensPatLocInfo.DataCadReceb_ItensLoc = DataCadReceb_ItensLoc
            End If
            'Verifica se 'ObsReceb_ItensLoc' é  nulo
            If Not Me.IsColumnNull("ObsReceb_ItensLoc") Then
                objItensPatLocInfo.ObsReceb_ItensLoc = ObsReceb_ItensLoc
            End If
            'Verifica se 'ObsDev_ItensLoc' é  nulo
            If Not Me.IsColumnNull("ObsDev_ItensLoc") Then
                objItensPatLocInfo.ObsDev_ItensLoc = ObsDev_ItensLoc
            End If

            'Verifica se 'CodRespEq_ItensLoc' é  nulo
            If Not Me.IsColumnNull("CodRespEq_ItensLoc") Then
                objItensPatLocInfo.CodRespEq_ItensLoc = CodRespEq_ItensLoc
            End If
            'Verifica se 'DataRespEq_ItensLoc' é  nulo
            If Not Me.IsColumnNull("DataRespEq_ItensLoc") Then
                objItensPatLocInfo.DataRespEq_ItensLoc = DataRespEq_ItensLoc
            End If
            'Verifica se 'CodLocArm_ItensLoc' é  nulo
            If Not Me.IsColumnNull("CodLocArm_ItensLoc") Then
                objItensPatLocInfo.CodLocArm_ItensLoc = CodLocArm_ItensLoc
            End If

            ' QtdeTempoLoc_ItensLoc and PrecoLocImprodutivo_Pat are read unconditionally, as
            ' AddNew writes them unconditionally. These two never pass through the null check in
            ' either direction.
            objItensPatLocInfo.QtdeTempoLoc_ItensLoc = QtdeTempoLoc_ItensLoc

            objItensPatLocInfo.PrecoLocImprodutivo_Pat = PrecoLocImprodutivo_Pat

            'Verifica se 'ValorAcresc_ItensLoc' é  nulo
            If Not Me.IsColumnNull("ValorAcresc_ItensLoc") Then
                ' As in AddNew, ValorAcresc and ValorDesc are the last values transferred, and
                ' ValorTotal_ItensLoc is not read.
                objItensPatLocInfo.ValorAcresc_ItensLoc = ValorAcresc_ItensLoc
            End If

            'Verifica se 'ValorDesc_ItensLoc' é  nulo
            If Not Me.IsColumnNull("ValorDesc_ItensLoc") Then
                objItensPatLocInfo.ValorDesc_ItensLoc = ValorDesc_ItensLoc
            End If
        End If

        ' The row read is whichever one DefaultView is positioned on. After FindByPrimaryKey or a
        ' Delete, the result depends on where those calls left the cursor.
        Return objItensPatLocInfo

    End Function

#End Region

#Region "Parameters - Responsável por conter funções que retornam parâmetros"
    ''' <summary>
    ''' ComVisible(False) keeps this nested class out of COM type information, even when the
    ''' enclosing type is exposed to COM.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        ''' <summary>
        ''' Every property is Shared and calls CriaADODBAParameter on each Get instead of returning
        ''' a stored field. Each name is the column name prefixed with @, and 0 is passed as the
        ''' size for fixed-size types such as SmallInt, Int, TinyInt and DateTime.
        ''' </summary>
        Public Shared ReadOnly Property EmpLoc_ItensLoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpLoc_ItensLoc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObraLoc_ItensLoc() As UAUADODB.Parameter
            Get
                ' ObraLoc is VarChar with size 5. The other VarChar parameters use 10 for CodIns
                ' and CodLocArm and 8 for the four Usr columns.
                Return UAUADODBUtil.CriaADODBAParameter("@ObraLoc_ItensLoc", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CodLoc_ItensLoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodLoc_ItensLoc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumPat_ItensLoc() As UAUADODB.Parameter
            Get
                ' NumPat_ItensLoc is an Int parameter, matching the Integer argument that Delete
                ' receives for it.
                Return UAUADODBUtil.CriaADODBAParameter("@NumPat_ItensLoc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodIns_ItensLoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodIns_ItensLoc", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property NumSolic_ItensLoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSolic_ItensLoc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PrecoLoc_ItensLoc() As UAUADODB.Parameter
            Get
                ' The floating-point columns use an overload that takes
                ' UAUADODB.DataTypeEnum.adDouble and two numbers, 18 and 6, instead of a SqlDbType
                ' and one size.
                Return UAUADODBUtil.CriaADODBAParameter("@PrecoLoc_ItensLoc", (UAUADODB.DataTypeEnum.adDouble), 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DataIni_ItensLoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataIni_ItensLoc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataFim_ItensLoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFim_ItensLoc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Status_ItensLoc() As UAUADODB.Parameter
            Get
                ' Status_ItensLoc and Anexos_ItensLoc are the two TinyInt parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@Status_ItensLoc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_ItensLoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_ItensLoc", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_ItensLoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_ItensLoc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrEntr_ItensLoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrEntr_ItensLoc", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property UsrDev_ItensLoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrDev_ItensLoc", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataEntr_ItensLoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataEntr_ItensLoc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataDev_ItensLoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataDev_ItensLoc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obs_ItensLoc() As UAUADODB.Parameter
            Get
                ' Obs, ObsReceb and ObsDev are NText parameters, and all three pass 1073741823 as
                ' their size.
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_ItensLoc", SqlDbType.NText, 1073741823)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_ItensLoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_ItensLoc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrReceb_ItensLoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrReceb_ItensLoc", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataReceb_ItensLoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataReceb_ItensLoc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCadReceb_ItensLoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCadReceb_ItensLoc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObsReceb_ItensLoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObsReceb_ItensLoc", SqlDbType.NText, 1073741823)
            End Get
        End Property

        Public Shared ReadOnly Property ObsDev_ItensLoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObsDev_ItensLoc", SqlDbType.NText, 1073741823)
            End Get
        End Property

        Public Shared ReadOnly Property CodRespEq_ItensLoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodRespEq_ItensLoc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataRespEq_ItensLoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataRespEq_ItensLoc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodLocArm_ItensLoc() As UAUADODB.Parameter
            Get
                ' CodLocArm_ItensLoc is VarChar 10, the same size as CodIns_ItensLoc.
                Return UAUADODBUtil.CriaADODBAParameter("@CodLocArm_ItensLoc", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeTempoLoc_ItensLoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeTempoLoc_ItensLoc", (UAUADODB.DataTypeEnum.adDouble), 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PrecoLocImprodutivo_Pat() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PrecoLocImprodutivo_Pat", (UAUADODB.DataTypeEnum.adDouble), 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorAcresc_ItensLoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorAcresc_ItensLoc", (UAUADODB.DataTypeEnum.adDouble), 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorDesc_ItensLoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorDesc_ItensLoc", (UAUADODB.DataTypeEnum.adDouble), 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorTotal_ItensLoc() As UAUADODB.Parameter
            Get
                ' ValorTotal is the only adDouble parameter that passes 37 and 12 instead of 18
                ' and 6. It has no matching assignment in AddNew or GetInfoData.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorTotal_ItensLoc", (UAUADODB.DataTypeEnum.adDouble), 37, 12)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames - Responsável por conter nomes que correspondem a um campo da tabela"

    Partial Public Class ItensPatLocColumnNames
        Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames

        ''' <summary>
        ''' Each property returns its own name as a literal string. AddNew passes these strings to
        ''' IsColumnNull and SetColumnNull through ColumnNames(). Because the class implements the
        ''' nested _ItensPatLocColumnNames interface, every member declared there must have a
        ''' property here.
        ''' </summary>
        Public ReadOnly Property EmpLoc_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.EmpLoc_ItensLoc
            Get
                Return "EmpLoc_ItensLoc"
            End Get
        End Property

        Public ReadOnly Property ObraLoc_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.ObraLoc_ItensLoc
            Get
                Return "ObraLoc_ItensLoc"
            End Get
        End Property

        Public ReadOnly Property CodLoc_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.CodLoc_ItensLoc
            Get
                Return "CodLoc_ItensLoc"
            End Get
        End Property

        Public ReadOnly Property NumPat_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.NumPat_ItensLoc
            Get
                Return "NumPat_ItensLoc"
            End Get
        End Property

        Public ReadOnly Property CodIns_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.CodIns_ItensLoc
            Get
                Return "CodIns_ItensLoc"
            End Get
        End Property

        Public ReadOnly Property NumSolic_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.NumSolic_ItensLoc
            Get
                Return "NumSolic_ItensLoc"
            End Get
        End Property

        ''' <summary>
        ''' This is the name AddNew uses for the first nullable column test. It must equal the
        ''' literal "PrecoLoc_ItensLoc" that GetInfoData passes to IsColumnNull.
        ''' </summary>
        Public ReadOnly Property PrecoLoc_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.PrecoLoc_ItensLoc
            Get
                Return "PrecoLoc_ItensLoc"
            End Get
        End Property

        Public ReadOnly Property DataIni_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.DataIni_ItensLoc
            Get
                Return "DataIni_ItensLoc"
            End Get
        End Property

        Public ReadOnly Property DataFim_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.DataFim_ItensLoc
            Get
                Return "DataFim_ItensLoc"
            End Get
        End Property

        Public ReadOnly Property Status_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.Status_ItensLoc
            Get
                Return "Status_ItensLoc"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.UsrAlt_ItensLoc
            Get
                Return "UsrAlt_ItensLoc"
            End Get
        End Property

        Public ReadOnly Property DataAlt_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.DataAlt_ItensLoc
            Get
                Return "DataAlt_ItensLoc"
            End Get
        End Property

        Public ReadOnly Property UsrEntr_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.UsrEntr_ItensLoc
            Get
                Return "UsrEntr_ItensLoc"
            End Get
        End Property

        Public ReadOnly Property UsrDev_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.UsrDev_ItensLoc
            Get
                Return "UsrDev_ItensLoc"
            End Get
        End Property

        Public ReadOnly Property DataEntr_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.DataEntr_ItensLoc
            Get
                Return "DataEntr_ItensLoc"
            End Get
        End Property

        Public ReadOnly Property DataDev_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.DataDev_ItensLoc
            Get
                Return "DataDev_ItensLoc"
            End Get
        End Property

        Public ReadOnly Property Obs_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.Obs_ItensLoc
            Get
                Return "Obs_ItensLoc"
            End Get
        End Property

        Public ReadOnly Property Anexos_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.Anexos_ItensLoc
            Get
                Return "Anexos_ItensLoc"
            End Get
        End Property

        Public ReadOnly Property UsrReceb_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.UsrReceb_ItensLoc
            Get
                Return "UsrReceb_ItensLoc"
            End Get
        End Property

        Public ReadOnly Property DataReceb_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.DataReceb_ItensLoc
            Get
                Return "DataReceb_ItensLoc"
            End Get
        End Property

        Public ReadOnly Property DataCadReceb_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.DataCadReceb_ItensLoc
            Get
                Return "DataCadReceb_ItensLoc"
            End Get
        End Property

        Public ReadOnly Property ObsReceb_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.ObsReceb_ItensLoc
            Get
                Return "ObsReceb_ItensLoc"
            End Get
        End Property

        Public ReadOnly Property ObsDev_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.ObsDev_ItensLoc
            Get
                Return "ObsDev_ItensLoc"
            End Get
        End Property

        Public ReadOnly Property CodRespEq_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.CodRespEq_ItensLoc
            Get
                Return "CodRespEq_ItensLoc"
            End Get
        End Property

        Public ReadOnly Property DataRespEq_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.DataRespEq_ItensLoc
            Get
                Return "DataRespEq_ItensLoc"
            End Get
        End Property

        Public ReadOnly Property CodLocArm_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.CodLocArm_ItensLoc
            Get
                Return "CodLocArm_ItensLoc"
            End Get
        End Property

        Public ReadOnly Property QtdeTempoLoc_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.QtdeTempoLoc_ItensLoc
            Get
                Return "QtdeTempoLoc_ItensLoc"
            End Get
        End Property


        Public ReadOnly Property PrecoLocImprodutivo_Pat() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.PrecoLocImprodutivo_Pat
            Get
                Return "PrecoLocImprodutivo_Pat"
            End Get
        End Property

        Public ReadOnly Property ValorAcresc_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.ValorAcresc_ItensLoc
            Get
                Return "ValorAcresc_ItensLoc"
            End Get
        End Property

        Public ReadOnly Property ValorDesc_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.ValorDesc_ItensLoc
            Get
                Return "ValorDesc_ItensLoc"
            End Get
        End Property

        ''' <summary>
        ''' ValorTotal_ItensLoc has a column name and a parameter here, but neither AddNew nor
        ''' GetInfoData transfers it.
        ''' </summary>
        Public ReadOnly Property ValorTotal_ItensLoc() As String Implements _ItensPatLoc.ItensPatLocColumnNames._ItensPatLocColumnNames.ValorTotal_ItensLoc
            Get
                Return "ValorTotal_ItensLoc"
            End Get
        End Property

    End Class

#End Region
End Class
