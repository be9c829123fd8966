' Validates and writes PesJurRepresentanteInfo records through the SqlClientEntity base, and
' copies the current row back out. AddNew, Insert and Alter each run ValidaDados first, which
' throws before any base call if a required value is missing. Delete by key builds an Info holding
' only the two key fields and passes it to the Info overload. That overload calls the base Delete
' and then removes the matching row from the locally loaded view, keeping the caller's position
' and filter. GetInfoData reads whichever row the view is currently positioned on.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Partial Public MustInherit Class _PesJurRepresentante

    ''' <summary>
    ''' Only the required-field checks run here. Every catch in this file ends in a bare Throw,
    ''' which rethrows the same exception with its original stack trace instead of wrapping it.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPesJurRepresentanteInfo As PesJurRepresentanteInfo)
        Try
            Me.ValidaDadosNotNull(objPesJurRepresentanteInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodPesFis_pjr As Integer, ByVal CodPesJur_pjr As Integer)

    End Sub

    ''' <summary>
    ''' Collects the name of every failing field, each followed by a comma, so that one exception
    ''' reports them all. For example, with CodCad_pjr and UsrCad_pjr both Nothing and a set date,
    ''' the message text is "CodCad_pjr,UsrCad_pjr,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPesJurRepresentanteInfo As PesJurRepresentanteInfo)
        Dim mensagem As String = ""
        Try
            If objPesJurRepresentanteInfo.CodCad_pjr Is Nothing Then
                mensagem = mensagem + "CodCad_pjr,"
            End If
            If objPesJurRepresentanteInfo.DataCad_pjr = "#12:00:00 AM#" Then
                mensagem = mensagem + "DataCad_pjr,"
            End If
            If objPesJurRepresentanteInfo.UsrCad_pjr Is Nothing Then
                mensagem = mensagem + "UsrCad_pjr,"
            End If
            If mensagem <> "" Then
                Throw (New ExceptionValoresInvalidos("", mensagem))
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub AddNew(ByVal objPesJurRepresentanteInfo As PesJurRepresentanteInfo)
        Try
            Me.ValidaDados(objPesJurRepresentanteInfo)
            ' When rows are already loaded, the key search decides between reusing a row and
            ' adding one. If the search ends at EOF, a new row is added; otherwise the assignments
            ' below overwrite the found row in place. With no rows loaded, the search is skipped
            ' and a row is always added.
            If MyBase.RowCount <> 0 Then
                Me.FindByPrimaryKey(objPesJurRepresentanteInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' These assignments go to whichever row is current after the branch above, so they
            ' must come after it.
            Me.CodPesJur_pjr = objPesJurRepresentanteInfo.CodPesJur_pjr
            Me.CodPesFis_pjr = objPesJurRepresentanteInfo.CodPesFis_pjr
            Me.CodCad_pjr = objPesJurRepresentanteInfo.CodCad_pjr
            Me.DataCad_pjr = objPesJurRepresentanteInfo.DataCad_pjr
            Me.UsrCad_pjr = objPesJurRepresentanteInfo.UsrCad_pjr
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Insert(ByVal objPesJurRepresentanteInfo As PesJurRepresentanteInfo)
        Try
            Me.ValidaDados(objPesJurRepresentanteInfo)
            MyBase.Insert(objPesJurRepresentanteInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Alter(ByVal objPesJurRepresentanteInfo As PesJurRepresentanteInfo)
        Try
            Me.ValidaDados(objPesJurRepresentanteInfo)
            MyBase.Alter(objPesJurRepresentanteInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The arguments come in the order CodPesFis_pjr then CodPesJur_pjr. Only these two keys are
    ''' set on the Info; its other fields stay at their defaults.
    ''' </summary>
    Public Sub Delete(ByVal CodPesFis_pjr As Integer, ByVal CodPesJur_pjr As Integer)
        Try
            Me.ValidaDELETE(CodPesFis_pjr, CodPesJur_pjr)
            Dim objPesJurRepresentanteInfo As New PesJurRepresentanteInfo
            objPesJurRepresentanteInfo.CodPesJur_pjr = CodPesJur_pjr
            objPesJurRepresentanteInfo.CodPesFis_pjr = CodPesFis_pjr
            Delete(objPesJurRepresentanteInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objPesJurRepresentanteInfo As PesJurRepresentanteInfo)
        Dim objBuscaPesJurRepresentante As New Talledex.UAU.Repositorio.PesJurRepresentante
        Try
            Me.ValidaDELETE(objPesJurRepresentanteInfo.CodPesFis_pjr, objPesJurRepresentanteInfo.CodPesJur_pjr)
            MyBase.Delete(objPesJurRepresentanteInfo)
            ' The local view is touched only when it holds rows. Position and filter are saved
            ' first because the key search below moves the cursor, and they are restored after the
            ' row is removed.
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objBuscaPesJurRepresentanteInfo As New PesJurRepresentanteInfo
                objBuscaPesJurRepresentanteInfo.CodPesJur_pjr = objPesJurRepresentanteInfo.CodPesJur_pjr
                objBuscaPesJurRepresentanteInfo.CodPesFis_pjr = objPesJurRepresentanteInfo.CodPesFis_pjr
                Me.FindByPrimaryKey(objBuscaPesJurRepresentanteInfo)
                If Not Me.DefaultView.EOF Then
                    ' Both the delete and the accept use adAffectCurrent, so they act only on the
                    ' row the key search found.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As PesJurRepresentanteInfo
        Dim objPesJurRepresentanteInfo As New PesJurRepresentanteInfo
        ' Fields are copied unless EOF or BOF is set, as on an empty view or past either end.
        ' In that case there is no current row and the returned Info holds default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objPesJurRepresentanteInfo.CodPesJur_pjr = Me.CodPesJur_pjr
            objPesJurRepresentanteInfo.CodPesFis_pjr = Me.CodPesFis_pjr
            objPesJurRepresentanteInfo.CodCad_pjr = Me.CodCad_pjr
            objPesJurRepresentanteInfo.DataCad_pjr = Me.DataCad_pjr
            objPesJurRepresentanteInfo.UsrCad_pjr = Me.UsrCad_pjr
        End If
        Return objPesJurRepresentanteInfo
    End Function

End Class
