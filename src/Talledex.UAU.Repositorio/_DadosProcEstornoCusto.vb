' Adds checked create, change and remove operations that take DadosProcEstornoCustoInfo objects,
' plus a copy of the current row back into one. Insert, Alter and both Delete overloads call the
' base class with the info after the checks. Delete also removes the matching row from the loaded
' view while keeping the position and filter. AddNew fills a row from an info, reusing the row
' FindByPrimaryKey lands on when the view is not at EOF.
Imports System
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _DadosProcEstornoCusto


    ''' <summary>
    ''' Throw on its own rethrows the original exception from ValidaDadosNotNull with its stack
    ''' trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objDadosProcEstornoCustoInfo As DadosProcEstornoCustoInfo)
        Try
            ValidaDadosNotNull(objDadosProcEstornoCustoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumCont_dest As Integer
                             )
    End Sub

    ''' <summary>
    ''' Collects every failing field before throwing, so one exception lists them all. With
    ''' Obra_dest and UsrCad_dest both Nothing, the message argument is "Obra_dest,UsrCad_dest,"
    ''' with the trailing comma. Numeric fields are not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objDadosProcEstornoCustoInfo As DadosProcEstornoCustoInfo)
        Dim msg As String = ""

        Try


            If (objDadosProcEstornoCustoInfo.Obra_dest Is Nothing) Then
                msg += "Obra_dest,"
            End If

            If (objDadosProcEstornoCustoInfo.IntExt_dest Is Nothing) Then
                msg += "IntExt_dest,"
            End If

            If (objDadosProcEstornoCustoInfo.UsrCad_dest Is Nothing) Then
                msg += "UsrCad_dest,"
            End If

            ' The DateTime fields are compared with this string value instead of being tested with
            ' Is Nothing, which VB does not allow on a value type.
            If (objDadosProcEstornoCustoInfo.DataCad_dest = "#12:00:00 AM#") Then
                msg += "DataCad_dest,"
            End If

            If (objDadosProcEstornoCustoInfo.DataProc_dest = "#12:00:00 AM#") Then
                msg += "DataProc_dest,"
            End If

            If (msg <> "") Then
                Throw New ExceptionValoresInvalidos("", msg)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' When rows are loaded, FindByPrimaryKey runs first and a new row is added only if the view
    ''' ends at EOF; otherwise the nine data fields overwrite the row found. NumCont_dest is not
    ''' copied, because insert generates it.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objDadosProcEstornoCustoInfo As DadosProcEstornoCustoInfo)
        Try
            'Validação dos dados via regra de negócio
            ValidaDados(objDadosProcEstornoCustoInfo)

            If (RowCount <> 0) Then
                FindByPrimaryKey(objDadosProcEstornoCustoInfo)

                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Me.Empresa_dest = objDadosProcEstornoCustoInfo.Empresa_dest
            Me.Obra_dest = objDadosProcEstornoCustoInfo.Obra_dest
            Me.CodForn_dest = objDadosProcEstornoCustoInfo.CodForn_dest
            Me.TipoDoc_dest = objDadosProcEstornoCustoInfo.TipoDoc_dest
            Me.IntExt_dest = objDadosProcEstornoCustoInfo.IntExt_dest
            Me.UsrCad_dest = objDadosProcEstornoCustoInfo.UsrCad_dest
            Me.DataCad_dest = objDadosProcEstornoCustoInfo.DataCad_dest
            Me.NumProc_dest = objDadosProcEstornoCustoInfo.NumProc_dest
            Me.DataProc_dest = objDadosProcEstornoCustoInfo.DataProc_dest

        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Function Insert(ByVal objDadosProcEstornoCustoInfo As DadosProcEstornoCustoInfo) As Integer
        Try
            ValidaDados(objDadosProcEstornoCustoInfo)
            MyBase.Insert(objDadosProcEstornoCustoInfo)

            ' The value is read from the info after MyBase.Insert, so it reflects whatever key the
            ' base insert leaves in that object.
            Return objDadosProcEstornoCustoInfo.NumCont_dest
        Catch ex As Exception
            Throw
        End Try

    End Function


    Public Sub Alter(ByVal objDadosProcEstornoCustoInfo As DadosProcEstornoCustoInfo)
        Try
            ValidaDados(objDadosProcEstornoCustoInfo)
            MyBase.Alter(objDadosProcEstornoCustoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Sub Delete(ByVal NumCont_dest As Integer)
        Try

            ValidaDELETE(NumCont_dest)

            ' The info carries only the key; its other fields keep their defaults.
            Dim objDadosProcEstornoCustoInfo As New DadosProcEstornoCustoInfo

            objDadosProcEstornoCustoInfo.NumCont_dest = NumCont_dest
            Delete(objDadosProcEstornoCustoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Sub Delete(ByVal objDadosProcEstornoCustoInfo As DadosProcEstornoCustoInfo)
        Dim objDadosProcEstornoCusto As New DadosProcEstornoCusto

        Try
            ValidaDELETE(objDadosProcEstornoCustoInfo.NumCont_dest)
            MyBase.Delete(objDadosProcEstornoCustoInfo)

            ' The local view is adjusted only when rows are loaded. Position and filter are saved
            ' first because FindByPrimaryKey moves the view, and they are restored after the
            ' matched row is removed.
            If (RowCount <> 0) Then
                ArmazenarPosicaoEFiltro()

                Dim objInfo As New DadosProcEstornoCustoInfo

                objInfo.NumCont_dest = objDadosProcEstornoCustoInfo.NumCont_dest
                FindByPrimaryKey(objInfo)

                If (Not Me.DefaultView.EOF) Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Commits the removal of the current row in the local recordset.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                RestaurarPosicaoFiltro()

            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Copies the current row into a new info. When the view is at BOF or at EOF, the info
    ''' keeps its default values.
    ''' </summary>
    Public Function GetInfoData() As DadosProcEstornoCustoInfo
        Dim objDadosProcEstornoCustoInfo As New DadosProcEstornoCustoInfo

        If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then
            ' NumCont_dest is copied here, unlike in AddNew, so the returned info carries the
            ' row's key.
            objDadosProcEstornoCustoInfo.NumCont_dest = Me.NumCont_dest
            objDadosProcEstornoCustoInfo.Empresa_dest = Me.Empresa_dest
            objDadosProcEstornoCustoInfo.Obra_dest = Me.Obra_dest
            objDadosProcEstornoCustoInfo.CodForn_dest = Me.CodForn_dest
            objDadosProcEstornoCustoInfo.TipoDoc_dest = Me.TipoDoc_dest
            objDadosProcEstornoCustoInfo.IntExt_dest = Me.IntExt_dest
            objDadosProcEstornoCustoInfo.UsrCad_dest = Me.UsrCad_dest
            objDadosProcEstornoCustoInfo.DataCad_dest = Me.DataCad_dest
            objDadosProcEstornoCustoInfo.NumProc_dest = Me.NumProc_dest
            objDadosProcEstornoCustoInfo.DataProc_dest = Me.DataProc_dest

        End If

        Return objDadosProcEstornoCustoInfo
    End Function


End Class
