' Moves records keyed on the pair Num_Mnt and NumPat_Mnt between ManutencaoInfo objects and the
' record set this partial class holds. AddNew, Insert and Alter each run ValidaDados before doing
' anything else. Insert and Alter then pass the info to the base class. AddNew writes into the
' local set: it reuses a row with the same key or appends one. Both Delete overloads converge on
' the info overload, which deletes through the base class and then removes the matching local row.
' GetInfoData goes the other way, building an info from whatever row the view's cursor is on.
Imports System

Imports Talledex.UAU.DAL
Imports UAUADODB


Partial Public Class _Manutencao
    #Region "HIST_Manutencao"
    ''' <summary>
    ''' Single validation entry point shared by AddNew, Insert and Alter. It forwards to
    ''' ValidaDadosNotNull, so a check added there applies to all three write paths at once.
    ''' </summary>
    Private Sub ValidaDados(objManutencaoInfo As ManutencaoInfo)
        Try

            ValidaDadosNotNull(objManutencaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(NumPat_Mnt As Int32, Num_Mnt As Int32)
    End Sub

    'Método para validar se o parâmetro é nulo
    Private Sub ValidaDadosNotNull(objManutencaoInfo As ManutencaoInfo)
        Dim NomeColunaInvalida As String = ""
        Try
            ' Any check placed before this test that records a column name in NomeColunaInvalida
            ' causes ExceptionValoresInvalidos to be raised carrying that name, which aborts the
            ' calling write.
            If NomeColunaInvalida <> "" Then
                Throw New ExceptionValoresInvalidos("", NomeColunaInvalida)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Positions on a row for the info's key, reusing it when found and appending one otherwise. It
    ''' then overwrites every column of that row from the info. Nothing here calls the base Insert
    ''' or Alter.
    ''' </summary>
    Public Overloads Sub AddNew(objManutencaoInfo As ManutencaoInfo)
        Dim bExist As Boolean
        Try
            ValidaDados(objManutencaoInfo)

            ' With an empty set there is nothing to search, so a row is appended straight away.
            If Me.RowCount <> 0
                ' Whether a row is appended depends on the view's EOF after the search, not on
                ' bExist. When EOF is not set, the assignments below overwrite the row the cursor
                ' is on.
                bExist = Me.FindByPrimaryKey(objManutencaoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            ELse
                MyBase.AddNew()

            End If

            ' The two key columns are copied unconditionally and are never written as null, unlike
            ' every column that follows.
            Me.Num_Mnt = objManutencaoInfo.Num_Mnt
            Me.NumPat_Mnt = objManutencaoInfo.NumPat_Mnt

            ' Each column mirrors the info's null state rather than keeping the row's old value.
            ' For example, an info with Num_Mnt 5 and NumPat_Mnt 2 whose Obs_Mnt is null leaves
            ' Obs_Mnt null on the reused row, even if that row held text before.
            If objManutencaoInfo.IsColumnNull(objManutencaoInfo.ColumnNames.Empresa_Mnt) Then
                Me.SetColumnNull(objManutencaoInfo.ColumnNames.Empresa_Mnt)
            Else
                Me.Empresa_Mnt = objManutencaoInfo.Empresa_Mnt
            End If

            If objManutencaoInfo.IsColumnNull(objManutencaoInfo.ColumnNames.Obra_Mnt) Then
                Me.SetColumnNull(objManutencaoInfo.ColumnNames.Obra_Mnt)
            Else
                Me.Obra_Mnt = objManutencaoInfo.Obra_Mnt
            End If

            If objManutencaoInfo.IsColumnNull(objManutencaoInfo.ColumnNames.CodLoc_Mnt) Then
                Me.SetColumnNull(objManutencaoInfo.ColumnNames.CodLoc_Mnt)
            Else
                Me.CodLoc_Mnt = objManutencaoInfo.CodLoc_Mnt
            End If

            If objManutencaoInfo.IsColumnNull(objManutencaoInfo.ColumnNames.UsrAprov_Mnt) Then
                Me.SetColumnNull(objManutencaoInfo.ColumnNames.UsrAprov_Mnt)
            Else
                Me.UsrAprov_Mnt = objManutencaoInfo.UsrAprov_Mnt
            End If

            If objManutencaoInfo.IsColumnNull(objManutencaoInfo.ColumnNames.DataAprov_mnt) Then
                Me.SetColumnNull(objManutencaoInfo.ColumnNames.DataAprov_mnt)
            Else
                Me.DataAprov_mnt = objManutencaoInfo.DataAprov_mnt
            End If

            If objManutencaoInfo.IsColumnNull(objManutencaoInfo.ColumnNames.UsrReceb_Mnt) Then
                Me.SetColumnNull(objManutencaoInfo.ColumnNames.UsrReceb_Mnt)
            Else
                Me.UsrReceb_Mnt = objManutencaoInfo.UsrReceb_Mnt
            End If

            If objManutencaoInfo.IsColumnNull(objManutencaoInfo.ColumnNames.DataReceb_Mnt) Then
                Me.SetColumnNull(objManutencaoInfo.ColumnNames.DataReceb_Mnt)
            Else
                Me.DataReceb_Mnt = objManutencaoInfo.DataReceb_Mnt
            End If

            If objManutencaoInfo.IsColumnNull(objManutencaoInfo.ColumnNames.ObsReceb_Mnt) Then
                Me.SetColumnNull(objManutencaoInfo.ColumnNames.ObsReceb_Mnt)
            Else
                Me.ObsReceb_Mnt = objManutencaoInfo.ObsReceb_Mnt
            End If

            If objManutencaoInfo.IsColumnNull(objManutencaoInfo.ColumnNames.UsrCad_Mnt) Then
                Me.SetColumnNull(objManutencaoInfo.ColumnNames.UsrCad_Mnt)
            Else
                Me.UsrCad_Mnt = objManutencaoInfo.UsrCad_Mnt
            End If

            If objManutencaoInfo.IsColumnNull(objManutencaoInfo.ColumnNames.DataCad_Mnt) Then
                Me.SetColumnNull(objManutencaoInfo.ColumnNames.DataCad_Mnt)
            Else
                Me.DataCad_Mnt = objManutencaoInfo.DataCad_Mnt
            End If

            If objManutencaoInfo.IsColumnNull(objManutencaoInfo.ColumnNames.Status_Mnt) Then
                Me.SetColumnNull(objManutencaoInfo.ColumnNames.Status_Mnt)
            Else
                Me.Status_Mnt = objManutencaoInfo.Status_Mnt
            End If

            If objManutencaoInfo.IsColumnNull(objManutencaoInfo.ColumnNames.Obs_Mnt) Then
                Me.SetColumnNull(objManutencaoInfo.ColumnNames.Obs_Mnt)
            Else
                Me.Obs_Mnt = objManutencaoInfo.Obs_Mnt
            End If

            If objManutencaoInfo.IsColumnNull(objManutencaoInfo.ColumnNames.Tipo_mnt) Then
                Me.SetColumnNull(objManutencaoInfo.ColumnNames.Tipo_mnt)
            Else
                Me.Tipo_mnt = objManutencaoInfo.Tipo_mnt
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates, then hands the whole info to the base class's Insert. This method does not touch
    ''' the local rows.
    ''' </summary>
    Public Overloads Sub Insert(objManutencaoInfo As ManutencaoInfo)
        Try
            ValidaDados(objManutencaoInfo)

            MyBase.Insert(objManutencaoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates, then hands the whole info to the base class's Alter. As with Insert, the local
    ''' rows are not changed here.
    ''' </summary>
    Public Overloads Sub Alter(objManutencaoInfo As ManutencaoInfo)
        Try
            ValidaDados(objManutencaoInfo)

            MyBase.Alter(objManutencaoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an info holding only the two key fields and routes it to the info overload, so both
    ''' Delete overloads share one deletion path. The other fields of that info stay as a new
    ''' ManutencaoInfo leaves them.
    ''' </summary>
    Public Overloads Sub Delete(NumPat_Mnt As Int32, Num_Mnt As Int32)
        Try

            ValidaDELETE(NumPat_Mnt, Num_Mnt)

            Dim objManutencaoInfo As ManutencaoInfo = New ManutencaoInfo
            objManutencaoInfo.Num_Mnt = Num_Mnt
            objManutencaoInfo.NumPat_Mnt = NumPat_Mnt
            Me.Delete(objManutencaoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base class first, then removes the same key from the local set so the
    ''' held rows match. If the base call throws, the local set is left as it was.
    ''' </summary>
    Public Overloads Sub Delete(objManutencaoInfo As ManutencaoInfo)
        Dim bExiste As Boolean
        Dim objManutencaoDao As Manutencao = new Manutencao
        Try
            ValidaDELETE(objManutencaoInfo.NumPat_Mnt, objManutencaoInfo.Num_Mnt)

            MyBase.Delete(objManutencaoInfo)

            ' An empty local set has no row to remove, so only the base delete takes effect.
            If Me.RowCount <> 0
                ' The search below moves the cursor, so the position and filter are saved first
                ' and restored at the end. This lets callers keep their place in the view after a
                ' delete.
                Me.ArmazenarPosicaoEFiltro()
                Dim objManutencaoInfoFind As ManutencaoInfo = New ManutencaoInfo
                objManutencaoInfoFind.Num_Mnt = objManutencaoInfo.Num_Mnt
                objManutencaoInfoFind.NumPat_Mnt = objManutencaoInfo.NumPat_Mnt
                bExiste = Me.FindByPrimaryKey(objManutencaoInfoFind)
                ' EOF after the search means no local row carries this key. Nothing further is
                ' removed in that case.
                If Not Me.DefaultView.EOF Then
                    ' AffectEnum.adAffectCurrent limits both the delete and the accept to the
                    ' single row under the cursor, the one the search landed on.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End if
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Reverse of AddNew, reading the row under the cursor into a new info. Columns that are null
    ''' on the row are skipped, leaving those fields as a new ManutencaoInfo holds them. Callers
    ''' must position the cursor, for example with FindByPrimaryKey, before calling.
    ''' </summary>
    Public Function GetInfoData() As ManutencaoInfo
        Dim objManutencaoInfo As ManutencaoInfo = New ManutencaoInfo

        ' The block is skipped when there is no current row, that is, when EOF or BOF is
        ' set. In that case an info with no fields set is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF
            ' The key fields are copied without a null check whenever a row is current, matching
            ' the way AddNew always writes them.
            objManutencaoInfo.Num_Mnt = Me.Num_Mnt
            objManutencaoInfo.NumPat_Mnt = Me.NumPat_Mnt
            If Not Me.IsColumnNull(ColumnNames.Empresa_Mnt) Then
                objManutencaoInfo.Empresa_Mnt = Me.Empresa_Mnt
            End If

            If Not Me.IsColumnNull(ColumnNames.Obra_Mnt) Then
                objManutencaoInfo.Obra_Mnt = Me.Obra_Mnt
            End If

            If Not Me.IsColumnNull(ColumnNames.CodLoc_Mnt) Then
                objManutencaoInfo.CodLoc_Mnt = Me.CodLoc_Mnt
            End If

            If Not Me.IsColumnNull(ColumnNames.UsrAprov_Mnt) Then
                objManutencaoInfo.UsrAprov_Mnt = Me.UsrAprov_Mnt
            End If

            If Not Me.IsColumnNull(ColumnNames.DataAprov_mnt) Then
                objManutencaoInfo.DataAprov_mnt = Me.DataAprov_mnt
            End If

            If Not Me.IsColumnNull(ColumnNames.UsrReceb_Mnt) Then
                objManutencaoInfo.UsrReceb_Mnt = Me.UsrReceb_Mnt
            End If

            If Not Me.IsColumnNull(ColumnNames.DataReceb_Mnt) Then
                objManutencaoInfo.DataReceb_Mnt = Me.DataReceb_Mnt
            End If

            If Not Me.IsColumnNull(ColumnNames.ObsReceb_Mnt) Then
                objManutencaoInfo.ObsReceb_Mnt = Me.ObsReceb_Mnt
            End If

            If Not Me.IsColumnNull(ColumnNames.UsrCad_Mnt) Then
                objManutencaoInfo.UsrCad_Mnt = Me.UsrCad_Mnt
            End If

            If Not Me.IsColumnNull(ColumnNames.DataCad_Mnt) Then
                objManutencaoInfo.DataCad_Mnt = Me.DataCad_Mnt
            End If

            If Not Me.IsColumnNull(ColumnNames.Status_Mnt) Then
                objManutencaoInfo.Status_Mnt = Me.Status_Mnt
            End If

            If Not Me.IsColumnNull(ColumnNames.Obs_Mnt) Then
                objManutencaoInfo.Obs_Mnt = Me.Obs_Mnt
            End If

            If Not Me.IsColumnNull(ColumnNames.Tipo_mnt) Then
                objManutencaoInfo.Tipo_mnt = Me.Tipo_mnt
            End If
        End If
        Return objManutencaoInfo
    End Function
#End Region	

End Class
