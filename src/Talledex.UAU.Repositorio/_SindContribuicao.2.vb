' Adds validation and record-level write operations on top of the SindContribuicao entity. AddNew,
' Insert and Alter first run ValidaDados, which collects the names of missing required columns and
' throws ExceptionValoresInvalidos listing them. AddNew copies an info object into the in-memory
' rowset, reusing the row found by primary key when rows are loaded, while Insert and Alter hand
' the validated info to the base class. Delete removes the record through the base class and then
' drops the matching row from the loaded rowset, putting the cursor and filter back as they were.
' GetInfoData works the other way, copying the current row into a new info object.
Imports System
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _SindContribuicao
    Inherits SqlClientEntity

    ''' <summary>
    ''' Runs the required-field check. The Catch rethrows unchanged, so callers see the original
    ''' exception, including ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDados(ByVal objSindContribuicaoInfo As SindContribuicaoInfo)

        Try

            ValidaDadosNotNull(objSindContribuicaoInfo)

        Catch
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal CodPes_SindCont As Integer, ByVal TipoDecTerc_SindCont As Byte, _
ByVal Tipo_SindCont As Byte)


    End Sub


    ''' <summary>
    ''' Adds each missing required field as its name followed by a comma. With both missing, the
    ''' list becomes "UrsCad_SindCont,DataCad_SindCont,". An empty list means the info passed and
    ''' nothing is thrown.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objSindContribuicaoInfo As SindContribuicaoInfo)

        Dim CamposObrigatorios As String
        CamposObrigatorios = ""

        Try

            ' Is Nothing catches only a missing reference, so an empty string passes this check.
            If objSindContribuicaoInfo.UrsCad_SindCont Is Nothing Then
                CamposObrigatorios = CamposObrigatorios & "UrsCad_SindCont,"
            End If


            If objSindContribuicaoInfo.DataCad_SindCont = "#12:00:00 AM#" Then
                CamposObrigatorios = CamposObrigatorios & "DataCad_SindCont,"
            End If


            If CamposObrigatorios <> "" Then

                ' The first argument is empty and the second carries the comma-terminated list
                ' built above.
                Throw New ExceptionValoresInvalidos("", CamposObrigatorios)

            End If


        Catch
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Validation runs before any row is touched, so an info that fails it causes no AddNew or
    ''' field writes here. With rows loaded, the primary-key lookup picks the target: if it ends at
    ''' EOF a row is appended, otherwise the fields below are written over the row the lookup
    ''' stopped on. With an empty rowset a row is always appended.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objSindContribuicaoInfo As SindContribuicaoInfo)

        Try

            ValidaDados(objSindContribuicaoInfo)

            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objSindContribuicaoInfo)

                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If


            Me.CodPes_SindCont = objSindContribuicaoInfo.CodPes_SindCont
            Me.Tipo_SindCont = objSindContribuicaoInfo.Tipo_SindCont
            Me.CodProvDesc_SindCont = objSindContribuicaoInfo.CodProvDesc_SindCont
            Me.UrsCad_SindCont = objSindContribuicaoInfo.UrsCad_SindCont
            Me.DataCad_SindCont = objSindContribuicaoInfo.DataCad_SindCont
            ' A NULL in the info stays NULL in the row instead of being copied through the typed
            ' property. DataAlt_SindCont below follows the same rule.
            If objSindContribuicaoInfo.IsColumnNull(objSindContribuicaoInfo.ColumnNames().UrsAlt_SindCont) Then
                Me.SetColumnNull(objSindContribuicaoInfo.ColumnNames().UrsAlt_SindCont)
            Else
                Me.UrsAlt_SindCont = objSindContribuicaoInfo.UrsAlt_SindCont
            End If

            If objSindContribuicaoInfo.IsColumnNull(objSindContribuicaoInfo.ColumnNames().DataAlt_SindCont) Then
                Me.SetColumnNull(objSindContribuicaoInfo.ColumnNames().DataAlt_SindCont)
            Else
                Me.DataAlt_SindCont = objSindContribuicaoInfo.DataAlt_SindCont
            End If

            Me.TipoDecTerc_SindCont = objSindContribuicaoInfo.TipoDecTerc_SindCont

        Catch
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates before delegating, so an info lacking UrsCad_SindCont or DataCad_SindCont never
    ''' reaches the base Insert.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objSindContribuicaoInfo As SindContribuicaoInfo)

        Try
            ValidaDados(objSindContribuicaoInfo)

            MyBase.Insert(objSindContribuicaoInfo)

        Catch
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same order as Insert: the required-field check, then the base Alter with the same info.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objSindContribuicaoInfo As SindContribuicaoInfo)

        Try
            ValidaDados(objSindContribuicaoInfo)

            MyBase.Alter(objSindContribuicaoInfo)


        Catch
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Builds an info holding only the three key columns and hands it to the other Delete overload,
    ''' so both overloads share the rowset clean-up.
    ''' </summary>
    Public Overloads Sub Delete(ByVal CodPes_SindCont As Integer, ByVal TipoDecTerc_SindCont As Byte, _
ByVal Tipo_SindCont As Byte)


        Try

            ValidaDELETE(CodPes_SindCont, TipoDecTerc_SindCont, Tipo_SindCont)

            Dim objSindContribuicaoInfo As New SindContribuicaoInfo
            objSindContribuicaoInfo.CodPes_SindCont = CodPes_SindCont
            objSindContribuicaoInfo.Tipo_SindCont = Tipo_SindCont
            objSindContribuicaoInfo.TipoDecTerc_SindCont = TipoDecTerc_SindCont
            Delete(objSindContribuicaoInfo)


        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The base Delete runs first. If the rowset then holds rows, the position and filter are
    ''' saved, the row with the same key is located, and it is removed from the view with
    ''' AcceptChanges limited to that row. Position and filter are then restored. If the lookup ends
    ''' at EOF, only the restore runs.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objSindContribuicaoInfo As SindContribuicaoInfo)

        Dim objSindContribuicao As New SindContribuicao

        Try

            ValidaDELETE(objSindContribuicaoInfo.CodPes_SindCont, objSindContribuicaoInfo.TipoDecTerc_SindCont, objSindContribuicaoInfo.Tipo_SindCont)

            MyBase.Delete(objSindContribuicaoInfo)

            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro()

                ' A new info carrying just the key columns is used for the lookup.
                Dim objSindContribuicaoInfoRes As New SindContribuicaoInfo
                objSindContribuicaoInfoRes.CodPes_SindCont = objSindContribuicaoInfo.CodPes_SindCont
                objSindContribuicaoInfoRes.Tipo_SindCont = objSindContribuicaoInfo.Tipo_SindCont
                objSindContribuicaoInfoRes.TipoDecTerc_SindCont = objSindContribuicaoInfo.TipoDecTerc_SindCont
                Me.FindByPrimaryKey(objSindContribuicaoInfoRes)

                If Me.DefaultView.EOF = False Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. With no current row (BOF or EOF) it
    ''' returns it with nothing copied, and NULL alteration columns stay unset.
    ''' </summary>
    Public Function GetInfoData() As SindContribuicaoInfo
        Dim objSindContribuicaoInfo As New SindContribuicaoInfo

        If ((Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF)) Then
            objSindContribuicaoInfo.CodPes_SindCont = Me.CodPes_SindCont
            objSindContribuicaoInfo.Tipo_SindCont = Me.Tipo_SindCont
            objSindContribuicaoInfo.CodProvDesc_SindCont = Me.CodProvDesc_SindCont
            objSindContribuicaoInfo.UrsCad_SindCont = Me.UrsCad_SindCont
            objSindContribuicaoInfo.DataCad_SindCont = Me.DataCad_SindCont
            If Not Me.IsColumnNull("UrsAlt_SindCont") Then
                objSindContribuicaoInfo.UrsAlt_SindCont = Me.UrsAlt_SindCont
            End If

            If Not Me.IsColumnNull("DataAlt_SindCont") Then
                objSindContribuicaoInfo.DataAlt_SindCont = Me.DataAlt_SindCont
            End If

            objSindContribuicaoInfo.TipoDecTerc_SindCont = Me.TipoDecTerc_SindCont

        End If
        Return objSindContribuicaoInfo
    End Function

End Class
