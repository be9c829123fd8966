' Validates BoletoHibridoInfo objects and moves their values into and out of the entity's loaded
' rows. AddNew, Insert and Alter first run ValidaDados, which throws ExceptionValoresInvalidos
' naming every required column that is missing, and only then touch the rows or hand the info
' object to the base class. Delete by ID builds an info object holding only the key and passes it
' to Delete by info, which also removes the matching row from the loaded view. GetInfoData copies
' the current row back into a new info object.
Imports UAUADODB


Partial Public Class _BoletoHibrido

    Private Sub ValidaDados(ByVal objBoletoHibridoInfo As BoletoHibridoInfo)
        Try
            Me.ValidaDadosNotNull(objBoletoHibridoInfo)
        Catch
            ' A bare Throw rethrows the caught exception with its original stack, so these Try
            ' blocks add no handling of their own.
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal ID_bhc As Long)

    End Sub

    Private Sub ValidaDadosNotNull(ByVal objBoletoHibridoInfo As BoletoHibridoInfo)

        ' Each missing column name is added with a trailing comma, so one exception reports all of
        ' them. For example, with ChavePixEmissor_bhc and UsuarioCadastro_bhc both Nothing, the
        ' text is "ChavePixEmissor_bhc,UsuarioCadastro_bhc,".
        Dim MezNotNull As String = ""

        Try

            If objBoletoHibridoInfo.ChavePixEmissor_bhc Is Nothing Then MezNotNull = MezNotNull & "ChavePixEmissor_bhc,"
            If objBoletoHibridoInfo.DataCadastro_bhc = "#12:00:00 AM#" Then MezNotNull = MezNotNull & "DataCadastro_bhc,"
            If objBoletoHibridoInfo.UsuarioCadastro_bhc Is Nothing Then MezNotNull = MezNotNull & "UsuarioCadastro_bhc,"

            If MezNotNull <> "" Then
                Throw New ExceptionValoresInvalidos("", MezNotNull)
            End If

        Catch
            Throw
        End Try

    End Sub

    Public Overloads Sub AddNew(ByVal objBoletoHibridoInfo As BoletoHibridoInfo)
        Try
            ValidaDados(objBoletoHibridoInfo)

            ' With rows loaded, the info object's key is searched first, and a found row is
            ' overwritten in place instead of being added again. With no rows there is nothing to
            ' search, so a new row is added.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objBoletoHibridoInfo)
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If


            ' ID_bhc is never copied here, so a found row keeps the key it was matched on.
            Me.Banco_bhc = objBoletoHibridoInfo.Banco_bhc
            Me.SeuNum_bhc = objBoletoHibridoInfo.SeuNum_bhc
            ' Only TxId_bhc and PixCopiaCola_bhc carry a null across, and a null there becomes a
            ' null column rather than a typed value.
            If objBoletoHibridoInfo.IsColumnNull(objBoletoHibridoInfo.ColumnNames.TxId_bhc) Then
                MyBase.SetColumnNull(objBoletoHibridoInfo.ColumnNames.TxId_bhc)
            Else
                Me.TxId_bhc = objBoletoHibridoInfo.TxId_bhc
            End If
            If objBoletoHibridoInfo.IsColumnNull(objBoletoHibridoInfo.ColumnNames.PixCopiaCola_bhc) Then
                MyBase.SetColumnNull(objBoletoHibridoInfo.ColumnNames.PixCopiaCola_bhc)
            Else
                Me.PixCopiaCola_bhc = objBoletoHibridoInfo.PixCopiaCola_bhc
            End If
            Me.ChavePixEmissor_bhc = objBoletoHibridoInfo.ChavePixEmissor_bhc
            Me.DataCadastro_bhc = objBoletoHibridoInfo.DataCadastro_bhc
            Me.UsuarioCadastro_bhc = objBoletoHibridoInfo.UsuarioCadastro_bhc
            Me.ClienteBol_bhc = objBoletoHibridoInfo.ClienteBol_bhc
            Me.EmpresaPixEmissor_bhc = objBoletoHibridoInfo.EmpresaPixEmissor_bhc
            Me.NumPadraoCob__bhc = objBoletoHibridoInfo.NumPadraoCob__bhc

        Catch
            Throw
        End Try
    End Sub

    Public Function Insert(ByVal objBoletoHibridoInfo As BoletoHibridoInfo) As Integer
        Try
            ValidaDados(objBoletoHibridoInfo)
            MyBase.Insert(objBoletoHibridoInfo)

            ' The key is read back from the info object after the base insert. CInt throws
            ' OverflowException if that Int64 value is outside the Integer range.
            Return CInt(objBoletoHibridoInfo.ID_bhc)
        Catch
            Throw
        End Try

    End Function

    Public Overloads Sub Alter(ByVal objBoletoHibridoInfo As BoletoHibridoInfo)
        Try
            ValidaDados(objBoletoHibridoInfo)
            MyBase.Alter(objBoletoHibridoInfo)
        Catch
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(ByVal ID_bhc As Long)
        Try
            ValidaDELETE(ID_bhc)
            ' Only ID_bhc is set, which is all the info overload needs to find the row.
            Dim objBoletoHibridoInfo = New BoletoHibridoInfo
            objBoletoHibridoInfo.ID_bhc = ID_bhc
            Me.Delete(objBoletoHibridoInfo)
        Catch
            Throw
        End Try

    End Sub

    Public Overloads Sub Delete(ByVal objBoletoHibridoInfo As BoletoHibridoInfo)

        Dim objBase As BoletoHibrido = New BoletoHibrido
        Try
            ValidaDELETE(objBoletoHibridoInfo.ID_bhc)

            ' After the base delete, the same key is looked up among the loaded rows so the
            ' in-memory view stops showing the removed record.
            MyBase.Delete(objBoletoHibridoInfo)

            If MyBase.RowCount <> 0 Then
                ' FindByPrimaryKey moves the view's cursor, so it runs between
                ' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro, and whatever those calls
                ' keep is put back afterwards.
                MyBase.ArmazenarPosicaoEFiltro()

                Dim objBoletoHibrido2 = New BoletoHibridoInfo
                objBoletoHibrido2.ID_bhc = objBoletoHibridoInfo.ID_bhc
                MyBase.FindByPrimaryKey(objBoletoHibrido2)

                If (Not Me.DefaultView.EOF) Then
                    ' adAffectCurrent limits both the delete and AcceptChanges to the row the
                    ' search landed on. When the key is absent (EOF), the view is left untouched.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. With no current row (EOF or BOF true)
    ''' it gives an info object with no fields set.
    ''' </summary>
    Public Function GetInfoData() As BoletoHibridoInfo
        Dim objBoletoHibridoInfo As BoletoHibridoInfo = New BoletoHibridoInfo()

        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then

            objBoletoHibridoInfo.ID_bhc = Me.ID_bhc
            objBoletoHibridoInfo.Banco_bhc = Me.Banco_bhc
            objBoletoHibridoInfo.SeuNum_bhc = Me.SeuNum_bhc
            ' A null column leaves the info field unset, mirroring the IsColumnNull checks AddNew
            ' uses when copying in the other direction.
            If Not MyBase.IsColumnNull("TxId_bhc") Then
                objBoletoHibridoInfo.TxId_bhc = Me.TxId_bhc
            End If
            If Not MyBase.IsColumnNull("PixCopiaCola_bhc") Then
                objBoletoHibridoInfo.PixCopiaCola_bhc = Me.PixCopiaCola_bhc
            End If
            objBoletoHibridoInfo.ChavePixEmissor_bhc = Me.ChavePixEmissor_bhc
            objBoletoHibridoInfo.DataCadastro_bhc = Me.DataCadastro_bhc
            objBoletoHibridoInfo.UsuarioCadastro_bhc = Me.UsuarioCadastro_bhc
            objBoletoHibridoInfo.ClienteBol_bhc = Me.ClienteBol_bhc
            objBoletoHibridoInfo.EmpresaPixEmissor_bhc = Me.EmpresaPixEmissor_bhc
            objBoletoHibridoInfo.NumPadraoCob__bhc = Me.NumPadraoCob__bhc

        End If

        Return objBoletoHibridoInfo
    End Function

End Class
