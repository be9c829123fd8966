' Adds validation and record-level persistence to the ProvDescRescisao entity. AddNew, Insert and
' Alter first run ValidaDados, which rejects a record whose CredDeb_PdRes or Cap_PdRes is Nothing,
' and only then pass the info object on. AddNew reuses a loaded row with the same primary key, so
' two calls for one key leave one row. Delete removes the record through the base class and then
' drops the matching row from the in-memory view. GetInfoData copies the current row back into a
' new info object.
Imports Talledex.UAU.DAL

''' <summary>
''' Description: Interface de acesso a dados para tabela [ProvDescRescisao].
''' </summary>
Partial Public MustInherit Class _ProvDescRescisao
#Region "Métodos privados de validação de Dados"

    ''' <summary>
    ''' Shared validation step for AddNew, Insert and Alter. It currently consists of the not-null
    ''' check, and any exception it raises reaches the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objProvDescRescisaoInfo As ProvDescRescisaoInfo)

        Try

            ValidaDadosNotNull(objProvDescRescisaoInfo)

        Catch ex As System.Exception
            ' A bare Throw rethrows the caught exception with its original stack trace, so these
            ' Try blocks add no handling of their own.
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal CodProvDesc_PdRes As Int16, _
                            ByVal NumCapRH_PdRes As Int32, _
                            ByVal NumRes_PdRes As Byte)

    End Sub

    ''' <summary>
    ''' Collects every missing required column before throwing, so one exception names them all.
    ''' Example: with CredDeb_PdRes and Cap_PdRes both Nothing, the list passed is
    ''' "CredDeb_PdRes,Cap_PdRes," with the trailing comma included. With only Cap_PdRes missing, it
    ''' is "Cap_PdRes,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objProvDescRescisaoInfo As ProvDescRescisaoInfo)

        Dim strCollumnNull As String = ""

        Try

            If objProvDescRescisaoInfo.CredDeb_PdRes Is Nothing Then
                strCollumnNull = strCollumnNull + "CredDeb_PdRes,"
            End If

            If objProvDescRescisaoInfo.Cap_PdRes Is Nothing Then
                strCollumnNull = strCollumnNull + "Cap_PdRes,"
            End If

            If strCollumnNull <> "" Then
                Throw New ExceptionValoresInvalidos("", strCollumnNull)
            End If

        Catch ex As System.Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Métodos de Persistência"

    ''' <summary>
    ''' When the recordset already has rows, FindByPrimaryKey moves to the row with the info
    ''' object's key. A new row is appended only if that search ends at EOF; otherwise the found row
    ''' is overwritten. With no rows loaded it appends directly and skips the search.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objProvDescRescisaoInfo As ProvDescRescisaoInfo)
        Try

            ValidaDados(objProvDescRescisaoInfo)

            If Not MyBase.RowCount = 0 Then

                MyBase.FindByPrimaryKey(objProvDescRescisaoInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Me.NumCapRH_PdRes = objProvDescRescisaoInfo.NumCapRH_PdRes
            Me.CodProvDesc_PdRes = objProvDescRescisaoInfo.CodProvDesc_PdRes
            Me.NumRes_PdRes = objProvDescRescisaoInfo.NumRes_PdRes
            Me.CredDeb_PdRes = objProvDescRescisaoInfo.CredDeb_PdRes
            Me.Valor_PdRes = objProvDescRescisaoInfo.Valor_PdRes
            Me.Qtde_PdRes = objProvDescRescisaoInfo.Qtde_PdRes

            ' DataPgto_PdRes, NumProc_PdRes, CapEstorno_PdRes and CodESocial_PDRes are set to
            ' database null when they are null on the info object. The remaining columns are
            ' assigned unconditionally.
            If objProvDescRescisaoInfo.IsColumnNull(objProvDescRescisaoInfo.ColumnNames().DataPgto_PdRes) Then
                MyBase.SetColumnNull(objProvDescRescisaoInfo.ColumnNames().DataPgto_PdRes)
            Else
                Me.DataPgto_PdRes = objProvDescRescisaoInfo.DataPgto_PdRes
            End If

            Me.Retencao_PdRes = objProvDescRescisaoInfo.Retencao_PdRes
            Me.Cap_PdRes = objProvDescRescisaoInfo.Cap_PdRes

            If objProvDescRescisaoInfo.IsColumnNull(objProvDescRescisaoInfo.ColumnNames().NumProc_PdRes) Then
                MyBase.SetColumnNull(objProvDescRescisaoInfo.ColumnNames().NumProc_PdRes)
            Else
                Me.NumProc_PdRes = objProvDescRescisaoInfo.NumProc_PdRes
            End If

            If objProvDescRescisaoInfo.IsColumnNull(objProvDescRescisaoInfo.ColumnNames().CapEstorno_PdRes) Then
                MyBase.SetColumnNull(objProvDescRescisaoInfo.ColumnNames().CapEstorno_PdRes)
            Else
                Me.CapEstorno_PdRes = objProvDescRescisaoInfo.CapEstorno_PdRes
            End If

            If objProvDescRescisaoInfo.IsColumnNull(objProvDescRescisaoInfo.ColumnNames().CodESocial_PDRes) Then
                MyBase.SetColumnNull(objProvDescRescisaoInfo.ColumnNames().CodESocial_PDRes)
            Else
                Me.CodESocial_PDRes = objProvDescRescisaoInfo.CodESocial_PDRes
            End If

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Unlike AddNew, this does no primary-key lookup in the loaded rows before delegating to the
    ''' base Insert.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objProvDescRescisaoInfo As ProvDescRescisaoInfo)
        Try

            ValidaDados(objProvDescRescisaoInfo)

            MyBase.Insert(objProvDescRescisaoInfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Alter(ByVal objProvDescRescisaoInfo As ProvDescRescisaoInfo)

        Try

            ValidaDados(objProvDescRescisaoInfo)

            MyBase.Alter(objProvDescRescisaoInfo)

        Catch ex As System.Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an info object carrying only the three key columns and delegates to the other
    ''' overload, so both entry points share the same in-memory clean-up.
    ''' </summary>
    Public Overloads Sub Delete(ByVal CodProvDesc_PdRes As Int16, _
                                ByVal NumCapRH_PdRes As Int32, _
                                ByVal NumRes_PdRes As Byte)
        Try

            ValidaDELETE(CodProvDesc_PdRes, NumCapRH_PdRes, NumRes_PdRes)
            Dim objProvDescRescisaoInfo As New ProvDescRescisaoInfo

            objProvDescRescisaoInfo.NumCapRH_PdRes = NumCapRH_PdRes
            objProvDescRescisaoInfo.CodProvDesc_PdRes = CodProvDesc_PdRes
            objProvDescRescisaoInfo.NumRes_PdRes = NumRes_PdRes

            Delete(objProvDescRescisaoInfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' After the base delete, a row with the same key may still sit in the loaded recordset. This
    ''' overload finds that row, removes it from the default view and accepts the change, with the
    ''' cursor position and filter saved around the search.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objProvDescRescisaoInfo As ProvDescRescisaoInfo)

        Dim objUsuarioAuditoria As New ProvDescRescisao

        Try

            ValidaDELETE(objProvDescRescisaoInfo.CodProvDesc_PdRes, objProvDescRescisaoInfo.NumCapRH_PdRes, objProvDescRescisaoInfo.NumRes_PdRes)

            MyBase.Delete(objProvDescRescisaoInfo)


            ' Verifica pois o componente deleta o registro e percorre o recordset
            ' colocando o BOF e EOF em True e NoPosition.
            If Not (MyBase.RowCount = 0) Then

                'Armazena a posição dos Registros, caso haja um Filtro,para restaurar 
                'próximo a posição original, pois os Filtro não necessariamente tem
                'as mesmas caracteristicas.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A fresh object holding only the key drives the search, so no other column
                ' affects which row is found.
                Dim ObjTemp As New ProvDescRescisaoInfo

                ObjTemp.NumCapRH_PdRes = objProvDescRescisaoInfo.NumCapRH_PdRes
                ObjTemp.CodProvDesc_PdRes = objProvDescRescisaoInfo.CodProvDesc_PdRes
                ObjTemp.NumRes_PdRes = objProvDescRescisaoInfo.NumRes_PdRes
                MyBase.FindByPrimaryKey(ObjTemp)

                If Not (Me.DefaultView.EOF) Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Runs on both outcomes of the search, pairing with the ArmazenarPosicaoEFiltro
                ' call above.
                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As System.Exception
            Throw
        End Try

    End Sub

    Public Function GetInfoData() As ProvDescRescisaoInfo

        Dim objProvDescRescisaoInfo As ProvDescRescisaoInfo
        objProvDescRescisaoInfo = New ProvDescRescisaoInfo

        ' EOF or BOF true means the recordset has no current row. In that case an info object
        ' with default values is returned.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            objProvDescRescisaoInfo.NumCapRH_PdRes = Me.NumCapRH_PdRes
            objProvDescRescisaoInfo.CodProvDesc_PdRes = Me.CodProvDesc_PdRes
            objProvDescRescisaoInfo.NumRes_PdRes = Me.NumRes_PdRes
            objProvDescRescisaoInfo.CredDeb_PdRes = Me.CredDeb_PdRes
            objProvDescRescisaoInfo.Valor_PdRes = Me.Valor_PdRes
            objProvDescRescisaoInfo.Qtde_PdRes = Me.Qtde_PdRes

            ' Nullable columns are copied only when they are not null. A null column leaves that
            ' property of the new info object as its constructor set it.
            If Not MyBase.IsColumnNull(ColumnNames.DataPgto_PdRes) Then
                objProvDescRescisaoInfo.DataPgto_PdRes = Me.DataPgto_PdRes
            End If

            objProvDescRescisaoInfo.Retencao_PdRes = Me.Retencao_PdRes
            objProvDescRescisaoInfo.Cap_PdRes = Me.Cap_PdRes

            If Not MyBase.IsColumnNull(ColumnNames.NumProc_PdRes) Then
                objProvDescRescisaoInfo.NumProc_PdRes = Me.NumProc_PdRes
            End If

            If Not MyBase.IsColumnNull(ColumnNames.CapEstorno_PdRes) Then
                objProvDescRescisaoInfo.CapEstorno_PdRes = Me.CapEstorno_PdRes
            End If

            If Not MyBase.IsColumnNull(ColumnNames.CodESocial_PDRes) Then
                objProvDescRescisaoInfo.CodESocial_PDRes = Me.CodESocial_PDRes
            End If

        End If
        Return objProvDescRescisaoInfo
    End Function

#End Region

#Region "Métodos Alternativos"

#End Region
End Class
