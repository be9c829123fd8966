' Adds field validation and record-level operations to the entity. AddNew, Insert and Alter first
' check the required fields through ValidaDados. AddNew then copies ComissaoObraInfo values into a
' row of the loaded recordset, while Insert and Alter hand the object to the base class. Delete
' sends a key-only info object to the base delete and also drops the matching row from the loaded
' data. GetInfoData copies the current row back out.
Imports Talledex.UAU.DAL

Partial Public Class _ComissaoObra

#Region "Validação"
    ''' <summary>
    ''' Each Catch in this file only rethrows with Throw, which keeps the original exception and
    ''' stack trace, so failures reach the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objComissaoObraInfo As ComissaoObraInfo)
        Try
            ValidaDadosNotNull(objComissaoObraInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_cob As Int16, ByVal NumCom_cob As Int32, ByVal Obra_cob As String)

    End Sub

    ''' <summary>
    ''' Collects every missing required field before failing, so one exception names them all; for
    ''' example a missing Obra_cob and UsrCad_cob give the list "Obra_cob,UsrCad_cob," with its
    ''' trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objComissaoObraInfo As ComissaoObraInfo)
        Dim campos As String = ""
        Try

            If objComissaoObraInfo.Obra_cob Is Nothing Then
                campos += "Obra_cob,"
            End If

            ' DataCad_cob is a DateTime value, so comparing it with Nothing tests for the type's
            ' default value rather than a null reference.
            If objComissaoObraInfo.DataCad_cob = Nothing Then
                campos += "DataCad_cob,"
            End If

            If objComissaoObraInfo.UsrCad_cob Is Nothing Then
                campos += "UsrCad_cob,"
            End If

            If campos <> "" Then
                Throw New ExceptionValoresInvalidos("", campos)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Works as an in-memory insert-or-update: when rows are loaded and one already has the key of
    ''' the given object, that row is overwritten; otherwise a new row is added. Either way the
    ''' entity is left on the row that receives the five values.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objComissaoObraInfo As ComissaoObraInfo)
        Try

            ValidaDados(objComissaoObraInfo)
            ' With no rows loaded the key search is skipped and a new row is always added.
            If Not Me.RowCount = 0 Then
                MyBase.FindByPrimaryKey(objComissaoObraInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Me.Empresa_cob = objComissaoObraInfo.Empresa_cob
            Me.Obra_cob = objComissaoObraInfo.Obra_cob
            Me.NumCom_cob = objComissaoObraInfo.NumCom_cob
            Me.DataCad_cob = objComissaoObraInfo.DataCad_cob
            Me.UsrCad_cob = objComissaoObraInfo.UsrCad_cob

        Catch ex As Exception
            Throw
        End Try

    End Sub


    Public Sub Insert(ByVal objComissaoObraInfo As ComissaoObraInfo)

        Try

            ValidaDados(objComissaoObraInfo)
            MyBase.Insert(objComissaoObraInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Alter(ByVal objComissaoObraInfo As ComissaoObraInfo)

        Try

            ValidaDados(objComissaoObraInfo)
            MyBase.Alter(objComissaoObraInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only the three key columns are filled in before delegating to the object overload; the other
    ''' fields keep their defaults.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_cob As Int16, ByVal NumCom_cob As Int32, ByVal Obra_cob As String)
        Try

            ValidaDELETE(Empresa_cob, NumCom_cob, Obra_cob)
            Dim objComissaoObraInfo As New ComissaoObraInfo
            objComissaoObraInfo.Empresa_cob = Empresa_cob
            objComissaoObraInfo.NumCom_cob = NumCom_cob
            objComissaoObraInfo.Obra_cob = Obra_cob
            Me.Delete(objComissaoObraInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objComissaoObraInfo As ComissaoObraInfo)

        Dim objComissaoObra As New ComissaoObra()
        Try

            ValidaDELETE(objComissaoObraInfo.Empresa_cob, objComissaoObraInfo.NumCom_cob, objComissaoObraInfo.Obra_cob)
            ' After the base delete, the same key is looked up in the loaded recordset so the row
            ' also leaves the in-memory data.
            MyBase.Delete(objComissaoObraInfo)
            If Not Me.RowCount = 0 Then

                ' The lookup moves the current position, so position and filter are saved first
                ' and restored afterwards, whether or not a row was found.
                Me.ArmazenarPosicaoEFiltro()
                Dim objCAI As New ComissaoObraInfo
                objCAI.Empresa_cob = objComissaoObraInfo.Empresa_cob
                objCAI.NumCom_cob = objComissaoObraInfo.NumCom_cob
                objCAI.Obra_cob = objComissaoObraInfo.Obra_cob

                MyBase.FindByPrimaryKey(objCAI)
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Reads the current row's five columns into a new info object, the reverse of the copy AddNew
    ''' makes.
    ''' </summary>
    Public Function GetInfoData() As ComissaoObraInfo
        Dim objComissaoObraInfo As New ComissaoObraInfo()

        ' BOF or EOF means the recordset has no current row, and the returned object then
        ' keeps its default values.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then

            objComissaoObraInfo.Empresa_cob = Me.Empresa_cob
            objComissaoObraInfo.Obra_cob = Me.Obra_cob
            objComissaoObraInfo.NumCom_cob = Me.NumCom_cob
            objComissaoObraInfo.DataCad_cob = Me.DataCad_cob
            objComissaoObraInfo.UsrCad_cob = Me.UsrCad_cob
        End If
        Return objComissaoObraInfo
    End Function


End Class
