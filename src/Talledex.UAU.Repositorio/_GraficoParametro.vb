' Adds validation and in-memory row upkeep to the GraficoParametro entity. Insert, Alter and
' AddNew first pass the info object through ValidaDados, which throws when a required value is
' Nothing; only then do they reach the base class or the current row. AddNew reuses a loaded row
' with the same key or appends a new one, then copies every column into it. Delete calls the base
' delete, then removes the matching loaded row between ArmazenarPosicaoEFiltro and
' RestaurarPosicaoFiltro. GetInfoData copies the other way, from the current row into a new info
' object.
Imports UAUADODB

Partial Public Class _GraficoParametro

    ''' <summary>
    ''' Single validation entry point for AddNew, Insert and Alter. The bare Throw rethrows the
    ''' original exception with its stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objGraficoParametroInfo As GraficoParametroInfo)
        Try

            ValidaDadosNotNull(objGraficoParametroInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal IntExtCons_gfp As System.Byte, ByVal IntExtEstrut_gfp As System.Byte, ByVal NumCons_gfp As System.Int32, ByVal NumEcg_gfp As System.Int32, ByVal NumEtc_gfp As System.Int32, ByVal Parametro_gfp As System.String)
    End Sub

    ''' <summary>
    ''' Responsável por validar os dados
    ''' </summary>
    ''' <param name="objGraficoParametroInfo"></param>
    Private Sub ValidaDadosNotNull(ByVal objGraficoParametroInfo As GraficoParametroInfo)

        ' Collects the names of missing columns, each followed by a comma, so one exception
        ' reports all of them. Example: with both values Nothing the list is
        ' "Parametro_gfp,Descr_gfp,".
        Dim strCampos As String = ""

        Try

            'Testar NOT NULL
            If objGraficoParametroInfo.Parametro_gfp Is Nothing Then strCampos &= "Parametro_gfp,"
            ' Only these two columns are checked, and only against Nothing, so an empty string
            ' passes.
            If objGraficoParametroInfo.Descr_gfp Is Nothing Then strCampos &= "Descr_gfp,"

            ' Nothing is thrown when every checked value is present.
            If Not strCampos = "" Then
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Overloads Sub AddNew(ByVal objGraficoParametroInfo As GraficoParametroInfo)
        Try

            ' Validation runs before any row is positioned or added, so a rejected info object
            ' leaves the recordset as it was.
            ValidaDados(objGraficoParametroInfo)

            ' With no rows loaded, the key search is skipped and a new row is always appended.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objGraficoParametroInfo)

                ' FindByPrimaryKey leaves the cursor on the matching row when one exists. In that
                ' case the assignments below overwrite it instead of adding a second row with the
                ' same key.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Me.Parametro_gfp = objGraficoParametroInfo.Parametro_gfp
            Me.NumEtc_gfp = objGraficoParametroInfo.NumEtc_gfp
            Me.NumCons_gfp = objGraficoParametroInfo.NumCons_gfp
            Me.NumEcg_gfp = objGraficoParametroInfo.NumEcg_gfp
            Me.Tipo_gfp = objGraficoParametroInfo.Tipo_gfp
            Me.Descr_gfp = objGraficoParametroInfo.Descr_gfp

            ' A null ValorDef_gfp in the info object is carried over as a column null instead of
            ' being read through the typed property.
            If objGraficoParametroInfo.IsColumnNull(objGraficoParametroInfo.ColumnNames().ValorDef_gfp) Then
                Me.SetColumnNull(objGraficoParametroInfo.ColumnNames().ValorDef_gfp)
            Else
                Me.ValorDef_gfp = objGraficoParametroInfo.ValorDef_gfp
            End If

            Me.IntExtCons_gfp = objGraficoParametroInfo.IntExtCons_gfp
            Me.IntExtEstrut_gfp = objGraficoParametroInfo.IntExtEstrut_gfp
            Me.ConsParam_gfp = objGraficoParametroInfo.ConsParam_gfp
            Me.Restrito_gfp = objGraficoParametroInfo.Restrito_gfp
            Me.MultiSelecao_gfp = objGraficoParametroInfo.MultiSelecao_gfp

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Insert(ByVal objGraficoParametroInfo As GraficoParametroInfo)
        Try

            ValidaDados(objGraficoParametroInfo)

            MyBase.Insert(objGraficoParametroInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Alter(ByVal objGraficoParametroInfo As GraficoParametroInfo)
        Try

            ValidaDados(objGraficoParametroInfo)

            MyBase.Alter(objGraficoParametroInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the six key columns and passes it to the other overload,
    ''' so callers can delete by key without loading a row.
    ''' </summary>
    Public Sub Delete(ByVal IntExtCons_gfp As System.Byte, ByVal IntExtEstrut_gfp As System.Byte, ByVal NumCons_gfp As System.Int32, ByVal NumEcg_gfp As System.Int32, ByVal NumEtc_gfp As System.Int32, ByVal Parametro_gfp As System.String)

        Try

            ValidaDELETE(IntExtCons_gfp, IntExtEstrut_gfp, NumCons_gfp, NumEcg_gfp, NumEtc_gfp, Parametro_gfp)

            Dim info As GraficoParametroInfo = New GraficoParametroInfo

            info.Parametro_gfp = Parametro_gfp
            info.NumEtc_gfp = NumEtc_gfp
            info.NumCons_gfp = NumCons_gfp
            info.NumEcg_gfp = NumEcg_gfp
            info.IntExtCons_gfp = IntExtCons_gfp
            info.IntExtEstrut_gfp = IntExtEstrut_gfp
            Delete(info)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objGraficoParametroInfo As GraficoParametroInfo)
        Dim objGraficoParametro As New GraficoParametro()
        Try
            ValidaDELETE(objGraficoParametroInfo.IntExtCons_gfp, objGraficoParametroInfo.IntExtEstrut_gfp, objGraficoParametroInfo.NumCons_gfp, objGraficoParametroInfo.NumEcg_gfp, objGraficoParametroInfo.NumEtc_gfp, objGraficoParametroInfo.Parametro_gfp)

            ' The base delete runs first, so if it throws, the loaded rows are left untouched.
            MyBase.Delete(objGraficoParametroInfo)

            If Me.RowCount <> 0 Then
                ' The position and filter are saved before FindByPrimaryKey because that search
                ' moves the cursor. RestaurarPosicaoFiltro restores them once the row is gone.
                Me.ArmazenarPosicaoEFiltro()

                Dim infoFindByPK As GraficoParametroInfo = New GraficoParametroInfo

                infoFindByPK.Parametro_gfp = objGraficoParametroInfo.Parametro_gfp
                infoFindByPK.NumEtc_gfp = objGraficoParametroInfo.NumEtc_gfp
                infoFindByPK.NumCons_gfp = objGraficoParametroInfo.NumCons_gfp
                infoFindByPK.NumEcg_gfp = objGraficoParametroInfo.NumEcg_gfp
                infoFindByPK.IntExtCons_gfp = objGraficoParametroInfo.IntExtCons_gfp
                infoFindByPK.IntExtEstrut_gfp = objGraficoParametroInfo.IntExtEstrut_gfp
                Me.FindByPrimaryKey(infoFindByPK)

                ' When the deleted key is not among the loaded rows (EOF), no local row is
                ' removed.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As GraficoParametroInfo

        Dim info As New GraficoParametroInfo
        ' Values are copied unless BOF or EOF is set, which for an ADO recordset means it has no
        ' current row. In that case a default info is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            info.Parametro_gfp = Me.Parametro_gfp
            info.NumEtc_gfp = Me.NumEtc_gfp
            info.NumCons_gfp = Me.NumCons_gfp
            info.NumEcg_gfp = Me.NumEcg_gfp
            info.Tipo_gfp = Me.Tipo_gfp
            info.Descr_gfp = Me.Descr_gfp

            ' A null ValorDef_gfp leaves that info member at its default value.
            If Not Me.IsColumnNull(ColumnNames.ValorDef_gfp) Then
                info.ValorDef_gfp = Me.ValorDef_gfp
            End If

            info.IntExtCons_gfp = Me.IntExtCons_gfp
            info.IntExtEstrut_gfp = Me.IntExtEstrut_gfp
            info.ConsParam_gfp = Me.ConsParam_gfp
            info.Restrito_gfp = Me.Restrito_gfp
            info.MultiSelecao_gfp = Me.MultiSelecao_gfp
        End If
        Return info
    End Function

End Class
