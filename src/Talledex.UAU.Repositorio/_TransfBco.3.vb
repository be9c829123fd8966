' Moves one bank-transfer record between a TransfBcoInfo object and the current row of the
' recordset inherited from SqlClientEntity. AddNew validates the info, makes either a matching
' existing row or a new row current, and copies every field into it. GetInfoData reads the current
' row back into a new TransfBcoInfo. Insert and Alter validate and then hand the whole object to
' the base class. Delete removes the record through the base class and then drops the same row
' from the in-memory view, keeping the caller's position and filter. The nested Parameters class
' builds typed ADODB parameters per column, and TransfBcoColumnNames supplies each column name as
' a string.
Partial Public MustInherit Class _TransfBco
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "AddNew Method"
    ''' <summary>
    ''' Fills the current row from objTransfBcoInfo rather than writing to the database directly.
    ''' ValidaDados runs before this method changes anything, so an exception from it leaves the
    ''' recordset untouched. Existing rows are reused when the lookup finds one, so calling this
    ''' twice with the same info on a loaded recordset updates one row instead of adding two.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objTransfBcoInfo As TransfBcoInfo)
        Try
            ValidaDados(objTransfBcoInfo)
            ' A lookup is only attempted when rows are loaded. For example, with three loaded rows
            ' and a lookup that finds a match, that row stays current and its fields are
            ' overwritten. If the lookup leaves the view at EOF, a blank row is appended instead.
            ' When RowCount is zero there is nothing to search, so a new row is always added.
            If RowCount <> 0 Then
                FindByPrimaryKey(objTransfBcoInfo)
                If DefaultView.EOF Then MyBase.AddNew()
            Else
                MyBase.AddNew()
            End If

            ' The five fields assigned first are copied with no null test. They are the same five
            ' fields Delete uses to build its lookup object, so they must hold values before the
            ' row can be found again.
            Empresa_tb = objTransfBcoInfo.Empresa_tb

            NumDoc_tb = objTransfBcoInfo.NumDoc_tb

            Data_tb = objTransfBcoInfo.Data_tb

            BcoDeb_tb = objTransfBcoInfo.BcoDeb_tb

            ContaDeb_tb = objTransfBcoInfo.ContaDeb_tb

            ' Nullable columns follow one pattern: a null in the info becomes an explicit
            ' SetColumnNull on the row instead of copying the property. This matters when an
            ' existing row was reused, because skipping the column would leave that row's old
            ' value in place rather than clearing it.
            If objTransfBcoInfo.IsColumnNull(objTransfBcoInfo.ColumnNames.BcoCred_tb) Then
                SetColumnNull(objTransfBcoInfo.ColumnNames.BcoCred_tb)
            Else
                BcoCred_tb = objTransfBcoInfo.BcoCred_tb
            End If

            If objTransfBcoInfo.IsColumnNull(objTransfBcoInfo.ColumnNames.ContaCred_tb) Then
                SetColumnNull(objTransfBcoInfo.ColumnNames.ContaCred_tb)
            Else
                ContaCred_tb = objTransfBcoInfo.ContaCred_tb
            End If

            ' Valor_tb is nullable here, so a transfer can be stored with no amount. Its parameter
            ' is the only one below built from an ADODB type rather than a SqlDbType.
            If objTransfBcoInfo.IsColumnNull(objTransfBcoInfo.ColumnNames.Valor_tb) Then
                SetColumnNull(objTransfBcoInfo.ColumnNames.Valor_tb)
            Else
                Valor_tb = objTransfBcoInfo.Valor_tb
            End If

            If objTransfBcoInfo.IsColumnNull(objTransfBcoInfo.ColumnNames.UsrAlt_tb) Then
                SetColumnNull(objTransfBcoInfo.ColumnNames.UsrAlt_tb)
            Else
                UsrAlt_tb = objTransfBcoInfo.UsrAlt_tb
            End If

            If objTransfBcoInfo.IsColumnNull(objTransfBcoInfo.ColumnNames.Obs_tb) Then
                SetColumnNull(objTransfBcoInfo.ColumnNames.Obs_tb)
            Else
                Obs_tb = objTransfBcoInfo.Obs_tb
            End If

            If objTransfBcoInfo.IsColumnNull(objTransfBcoInfo.ColumnNames.Tipo_tb) Then
                SetColumnNull(objTransfBcoInfo.ColumnNames.Tipo_tb)
            Else
                Tipo_tb = objTransfBcoInfo.Tipo_tb
            End If

            If objTransfBcoInfo.IsColumnNull(objTransfBcoInfo.ColumnNames.Status_tb) Then
                SetColumnNull(objTransfBcoInfo.ColumnNames.Status_tb)
            Else
                Status_tb = objTransfBcoInfo.Status_tb
            End If

            If objTransfBcoInfo.IsColumnNull(objTransfBcoInfo.ColumnNames.HistLanc_tb) Then
                SetColumnNull(objTransfBcoInfo.ColumnNames.HistLanc_tb)
            Else
                HistLanc_tb = objTransfBcoInfo.HistLanc_tb
            End If

            If objTransfBcoInfo.IsColumnNull(objTransfBcoInfo.ColumnNames.CategMovFin_tb) Then
                SetColumnNull(objTransfBcoInfo.ColumnNames.CategMovFin_tb)
            Else
                CategMovFin_tb = objTransfBcoInfo.CategMovFin_tb
            End If

            If objTransfBcoInfo.IsColumnNull(objTransfBcoInfo.ColumnNames.Anexos_Tb) Then
                SetColumnNull(objTransfBcoInfo.ColumnNames.Anexos_Tb)
            Else
                Anexos_Tb = objTransfBcoInfo.Anexos_Tb
            End If

            ' UsrCad_tb and DataCad_tb are copied with no null test, unlike UsrAlt_tb and
            ' DataAlt_tb around them. GetInfoData reads these two columns back unconditionally as
            ' well.
            UsrCad_tb = objTransfBcoInfo.UsrCad_tb

            DataCad_tb = objTransfBcoInfo.DataCad_tb

            If objTransfBcoInfo.IsColumnNull(objTransfBcoInfo.ColumnNames.DataAlt_tb) Then
                SetColumnNull(objTransfBcoInfo.ColumnNames.DataAlt_tb)
            Else
                DataAlt_tb = objTransfBcoInfo.DataAlt_tb
            End If

            If objTransfBcoInfo.IsColumnNull(objTransfBcoInfo.ColumnNames.NossoNumero_tb) Then
                SetColumnNull(objTransfBcoInfo.ColumnNames.NossoNumero_tb)
            Else
                NossoNumero_tb = objTransfBcoInfo.NossoNumero_tb
            End If

            If objTransfBcoInfo.IsColumnNull(objTransfBcoInfo.ColumnNames.FormaPgto_tb) Then
                SetColumnNull(objTransfBcoInfo.ColumnNames.FormaPgto_tb)
            Else
                FormaPgto_tb = objTransfBcoInfo.FormaPgto_tb
            End If

            If objTransfBcoInfo.IsColumnNull(objTransfBcoInfo.ColumnNames.TipoPgto_tb) Then
                SetColumnNull(objTransfBcoInfo.ColumnNames.TipoPgto_tb)
            Else
                TipoPgto_tb = objTransfBcoInfo.TipoPgto_tb
            End If

            If objTransfBcoInfo.IsColumnNull(objTransfBcoInfo.ColumnNames.CapDebito_tb) Then
                SetColumnNull(objTransfBcoInfo.ColumnNames.CapDebito_tb)
            Else
                CapDebito_tb = objTransfBcoInfo.CapDebito_tb
            End If

            If objTransfBcoInfo.IsColumnNull(objTransfBcoInfo.ColumnNames.CapCredito_tb) Then
                SetColumnNull(objTransfBcoInfo.ColumnNames.CapCredito_tb)
            Else
                CapCredito_tb = objTransfBcoInfo.CapCredito_tb
            End If

            ' EmpresaCred_tb is copied unconditionally, while the other credit-side bank and
            ' account columns above are null-checked.
            EmpresaCred_tb = objTransfBcoInfo.EmpresaCred_tb

            If objTransfBcoInfo.IsColumnNull(objTransfBcoInfo.ColumnNames.HistLancCred_tb) Then
                SetColumnNull(objTransfBcoInfo.ColumnNames.HistLancCred_tb)
            Else
                HistLancCred_tb = objTransfBcoInfo.HistLancCred_tb
            End If

            ' TipoTransf_tb and Externa_tb are assigned directly. GetInfoData reads them back the
            ' same way, with no null test.
            TipoTransf_tb = objTransfBcoInfo.TipoTransf_tb

            Externa_tb = objTransfBcoInfo.Externa_tb

            If objTransfBcoInfo.IsColumnNull(objTransfBcoInfo.ColumnNames.ObraDeb_tb) Then
                SetColumnNull(objTransfBcoInfo.ColumnNames.ObraDeb_tb)
            Else
                ObraDeb_tb = objTransfBcoInfo.ObraDeb_tb
            End If

            If objTransfBcoInfo.IsColumnNull(objTransfBcoInfo.ColumnNames.ObraCred_tb) Then
                SetColumnNull(objTransfBcoInfo.ColumnNames.ObraCred_tb)
            Else
                ObraCred_tb = objTransfBcoInfo.ObraCred_tb
            End If

            If objTransfBcoInfo.IsColumnNull(objTransfBcoInfo.ColumnNames.ConvenioConta_tb) Then
                SetColumnNull(objTransfBcoInfo.ColumnNames.ConvenioConta_tb)
            Else
                ConvenioConta_tb = objTransfBcoInfo.ConvenioConta_tb
            End If

            If objTransfBcoInfo.IsColumnNull(objTransfBcoInfo.ColumnNames.CategMovFinDebito_tb) Then
                SetColumnNull(objTransfBcoInfo.ColumnNames.CategMovFinDebito_tb)
            Else
                CategMovFinDebito_tb = objTransfBcoInfo.CategMovFinDebito_tb
            End If

            If objTransfBcoInfo.IsColumnNull(objTransfBcoInfo.ColumnNames.DataExtratoAud_tb) Then
                SetColumnNull(objTransfBcoInfo.ColumnNames.DataExtratoAud_tb)
            Else
                DataExtratoAud_tb = objTransfBcoInfo.DataExtratoAud_tb
            End If

            ' EnviarSPEDReinf_tb is a bit column, judging by its parameter type, and is always
            ' copied.
            EnviarSPEDReinf_tb = objTransfBcoInfo.EnviarSPEDReinf_tb

            If objTransfBcoInfo.IsColumnNull(objTransfBcoInfo.ColumnNames.CodigoTnrr_tb) Then
                SetColumnNull(objTransfBcoInfo.ColumnNames.CodigoTnrr_tb)
            Else
                CodigoTnrr_tb = objTransfBcoInfo.CodigoTnrr_tb
            End If

        Catch ex As Exception
            ' The exception is rethrown with its stack trace. Fields assigned before the failure
            ' stay on the current row, including a freshly added one, because nothing here undoes
            ' them.
            Throw
        End Try
    End Sub
#End Region

#Region "Insert Method"
    ''' <summary>
    ''' Validates first and then passes the whole info object to the base Insert. Unlike AddNew,
    ''' this method makes no lookup and never moves the current row of this instance.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objTransfBcoInfo As TransfBcoInfo)
        Try
            ValidaDados(objTransfBcoInfo)
            MyBase.Insert(objTransfBcoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Alter Method"
    ''' <summary>
    ''' Same shape as Insert: ValidaDados, then the base Alter receives the whole object. No lookup
    ''' or positioning happens in this method.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objTransfBcoInfo As TransfBcoInfo)
        Try
            ValidaDados(objTransfBcoInfo)
            MyBase.Alter(objTransfBcoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Delete Method"

    ''' <summary>
    ''' Convenience overload taking the five fields used to locate a row. It validates them, then
    ''' builds a TransfBcoInfo carrying only those five values and defers to the object overload.
    ''' That overload runs ValidaDELETE again on the same values. For example, Delete(1, "0001", d,
    ''' 2, "DOC1") builds an info with Empresa_tb=2, NumDoc_tb="DOC1", Data_tb=d, BcoDeb_tb=1 and
    ''' ContaDeb_tb="0001".
    ''' </summary>
    Public Overloads Sub Delete(ByVal BcoDeb_tb As Short, ByVal ContaDeb_tb As String, ByVal Data_tb As Date, ByVal Empresa_tb As Short, ByVal NumDoc_tb As String)
        Try
            ValidaDELETE(BcoDeb_tb, ContaDeb_tb, Data_tb, Empresa_tb, NumDoc_tb)
            Dim objTransfBcoInfo As New TransfBcoInfo
            objTransfBcoInfo.Empresa_tb = Empresa_tb
            objTransfBcoInfo.NumDoc_tb = NumDoc_tb
            objTransfBcoInfo.Data_tb = Data_tb
            objTransfBcoInfo.BcoDeb_tb = BcoDeb_tb
            objTransfBcoInfo.ContaDeb_tb = ContaDeb_tb
            Delete(objTransfBcoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Overloads Sub Delete(ByVal objTransfBcoInfo As TransfBcoInfo)
        Dim objTransfBco As New TransfBco
        Try
            ' Only the five lookup fields are validated. Any other fields in objTransfBcoInfo play
            ' no part in validation here.
            ValidaDELETE(objTransfBcoInfo.BcoDeb_tb, objTransfBcoInfo.ContaDeb_tb, objTransfBcoInfo.Data_tb, objTransfBcoInfo.Empresa_tb, objTransfBcoInfo.NumDoc_tb)

            ' The base delete runs first. The block below only keeps the in-memory view consistent
            ' with it. If the base call throws, the loaded rows are left as they were.
            MyBase.Delete(objTransfBcoInfo)
            ' With nothing loaded there is no cached copy to remove, so the search and the
            ' position save are skipped.
            If RowCount <> 0 Then
                ' Saves the caller's current position and filter, because FindByPrimaryKey moves
                ' the cursor. RestaurarPosicaoFiltro below must run after it. An exception between
                ' the two calls skips the restore.
                ArmazenarPosicaoEFiltro()
                ' The lookup object carries only the five key values copied from the argument, so
                ' other fields in the caller's object do not reach FindByPrimaryKey.
                Dim InfoTemp As New TransfBcoInfo
                InfoTemp.Empresa_tb = objTransfBcoInfo.Empresa_tb
                InfoTemp.NumDoc_tb = objTransfBcoInfo.NumDoc_tb
                InfoTemp.Data_tb = objTransfBcoInfo.Data_tb
                InfoTemp.BcoDeb_tb = objTransfBcoInfo.BcoDeb_tb
                InfoTemp.ContaDeb_tb = objTransfBcoInfo.ContaDeb_tb
                FindByPrimaryKey(InfoTemp)
                ' EOF means the row was not loaded in this view, which is not treated as an error.
                ' Nothing is removed and the saved position is still restored.
                If Not DefaultView.EOF Then
                    ' adAffectCurrent limits the delete to the row the lookup just made current.
                    ' It does not touch other rows that pass the filter.
                    DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Accepting the change on the current row alone keeps the pending delete from
                    ' being sent again. The database delete already happened in MyBase.Delete.
                    AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Puts back the position and filter saved by ArmazenarPosicaoEFiltro. This keeps
                ' the caller's cursor where it was, except when the row it pointed at was the one
                ' removed.
                RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Parameters Class"
    ''' <summary>
    ''' Each shared property builds a named, typed ADODB parameter for one column by calling
    ''' CriaADODBAParameter on every access. Nothing is cached in this class. The third argument is
    ''' the VarChar length for text columns and 0 for fixed-size types.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Class Parameters

        Public Shared ReadOnly Property Empresa_tb() As UAUADODB.Parameter
            Get
                ' Parameter names are the column names prefixed with '@'. Renaming a column means
                ' changing the string here, in TransfBcoColumnNames and in the literals in
                ' GetInfoData.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_tb", SqlDbType.SmallInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property NumDoc_tb() As UAUADODB.Parameter
            Get
                ' The length 15 is the maximum document-number length this parameter accepts.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumDoc_tb", SqlDbType.VarChar, 15)

            End Get
        End Property

        Public Shared ReadOnly Property Data_tb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Data_tb", SqlDbType.DateTime, 0)

            End Get
        End Property

        Public Shared ReadOnly Property BcoDeb_tb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@BcoDeb_tb", SqlDbType.SmallInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property ContaDeb_tb() As UAUADODB.Parameter
            Get
                ' ContaDeb_tb and ContaCred_tb both use length 20, so the debit and credit account
                ' fields share one size.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ContaDeb_tb", SqlDbType.VarChar, 20)

            End Get
        End Property

        Public Shared ReadOnly Property BcoCred_tb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@BcoCred_tb", SqlDbType.SmallInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property ContaCred_tb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ContaCred_tb", SqlDbType.VarChar, 20)

            End Get
        End Property

        Public Shared ReadOnly Property Valor_tb() As UAUADODB.Parameter
            Get
                ' This is the only parameter built with UAUADODB.DataTypeEnum instead of
                ' SqlDbType, and the only call passing a fourth argument. It receives 18 and 6
                ' after the type.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Valor_tb", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_tb() As UAUADODB.Parameter
            Get
                ' UsrAlt_tb and UsrCad_tb share length 8.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_tb", SqlDbType.VarChar, 8)

            End Get
        End Property

        Public Shared ReadOnly Property Obs_tb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obs_tb", SqlDbType.VarChar, 50)

            End Get
        End Property

        Public Shared ReadOnly Property Tipo_tb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_tb", SqlDbType.TinyInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property Status_tb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Status_tb", SqlDbType.TinyInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property HistLanc_tb() As UAUADODB.Parameter
            Get
                ' HistLanc_tb and HistLancCred_tb are the widest columns here, at 500 characters
                ' each.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@HistLanc_tb", SqlDbType.VarChar, 500)

            End Get
        End Property

        Public Shared ReadOnly Property CategMovFin_tb() As UAUADODB.Parameter
            Get
                ' CategMovFin_tb, FormaPgto_tb, ObraDeb_tb, ObraCred_tb, CategMovFinDebito_tb and
                ' CodigoTnrr_tb all use length 5.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CategMovFin_tb", SqlDbType.VarChar, 5)

            End Get
        End Property

        Public Shared ReadOnly Property Anexos_Tb() As UAUADODB.Parameter
            Get
                ' Anexos_Tb keeps its capital T in the parameter name, the column-name string and
                ' the GetInfoData literal, so all three must stay spelled alike.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_Tb", SqlDbType.TinyInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_tb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_tb", SqlDbType.VarChar, 8)

            End Get
        End Property

        Public Shared ReadOnly Property DataCad_tb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_tb", SqlDbType.DateTime, 0)

            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_tb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_tb", SqlDbType.DateTime, 0)

            End Get
        End Property

        Public Shared ReadOnly Property NossoNumero_tb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NossoNumero_tb", SqlDbType.VarChar, 20)

            End Get
        End Property

        Public Shared ReadOnly Property FormaPgto_tb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@FormaPgto_tb", SqlDbType.VarChar, 5)

            End Get
        End Property

        Public Shared ReadOnly Property TipoPgto_tb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoPgto_tb", SqlDbType.TinyInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property CapDebito_tb() As UAUADODB.Parameter
            Get
                ' CapDebito_tb and CapCredito_tb share length 30.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapDebito_tb", SqlDbType.VarChar, 30)

            End Get
        End Property

        Public Shared ReadOnly Property CapCredito_tb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapCredito_tb", SqlDbType.VarChar, 30)

            End Get
        End Property

        Public Shared ReadOnly Property EmpresaCred_tb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaCred_tb", SqlDbType.SmallInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property HistLancCred_tb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@HistLancCred_tb", SqlDbType.VarChar, 500)

            End Get
        End Property

        Public Shared ReadOnly Property TipoTransf_tb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoTransf_tb", SqlDbType.TinyInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property Externa_tb() As UAUADODB.Parameter
            Get
                ' Externa_tb and EnviarSPEDReinf_tb are the two Bit parameters. AddNew and
                ' GetInfoData copy both without a null test.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Externa_tb", SqlDbType.Bit, 0)

            End Get
        End Property

        Public Shared ReadOnly Property ObraDeb_tb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObraDeb_tb", SqlDbType.VarChar, 5)

            End Get
        End Property

        Public Shared ReadOnly Property ObraCred_tb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObraCred_tb", SqlDbType.VarChar, 5)

            End Get
        End Property

        Public Shared ReadOnly Property ConvenioConta_tb() As UAUADODB.Parameter
            Get
                ' ConvenioConta_tb is the only column sized 25.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ConvenioConta_tb", SqlDbType.VarChar, 25)

            End Get
        End Property

        Public Shared ReadOnly Property CategMovFinDebito_tb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CategMovFinDebito_tb", SqlDbType.VarChar, 5)

            End Get
        End Property

        Public Shared ReadOnly Property DataExtratoAud_tb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataExtratoAud_tb", SqlDbType.DateTime, 0)

            End Get
        End Property

        Public Shared ReadOnly Property EnviarSPEDReinf_tb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EnviarSPEDReinf_tb", SqlDbType.Bit, 0)

            End Get
        End Property

        Public Shared ReadOnly Property CodigoTnrr_tb() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodigoTnrr_tb", SqlDbType.VarChar, 5)

            End Get
        End Property

    End Class
#End Region

#Region "GetInfoData Method"
    ''' <summary>
    ''' Builds a new TransfBcoInfo from the current row. Nullable columns are tested with
    ''' IsColumnNull on this recordset, using string literals, and are skipped when null. A skipped
    ''' property keeps whatever default a fresh TransfBcoInfo has, so a caller cannot tell a null
    ''' column from that default by the property alone.
    ''' </summary>
    Public Function GetInfoData() As TransfBcoInfo
        Dim MyTransfBcoInfo As New TransfBcoInfo
        ' The test fails when BOF or EOF is true, which happens when there is no current row.
        ' In that case the returned TransfBcoInfo has no field set.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' The five lookup fields are read with no null test. Together with the unconditional
            ' copies in AddNew, this means these columns are expected to hold values on every row.
            MyTransfBcoInfo.Empresa_tb = Empresa_tb
            MyTransfBcoInfo.NumDoc_tb = NumDoc_tb
            MyTransfBcoInfo.Data_tb = Data_tb
            MyTransfBcoInfo.BcoDeb_tb = BcoDeb_tb
            MyTransfBcoInfo.ContaDeb_tb = ContaDeb_tb

            If Not IsColumnNull("BcoCred_tb") Then
                MyTransfBcoInfo.BcoCred_tb = BcoCred_tb
            End If

            If Not IsColumnNull("ContaCred_tb") Then
                MyTransfBcoInfo.ContaCred_tb = ContaCred_tb
            End If

            If Not IsColumnNull("Valor_tb") Then
                MyTransfBcoInfo.Valor_tb = Valor_tb
            End If

            If Not IsColumnNull("UsrAlt_tb") Then
                MyTransfBcoInfo.UsrAlt_tb = UsrAlt_tb
            End If

            If Not IsColumnNull("Obs_tb") Then
                MyTransfBcoInfo.Obs_tb = Obs_tb
            End If

            If Not IsColumnNull("Tipo_tb") Then
                MyTransfBcoInfo.Tipo_tb = Tipo_tb
            End If

            If Not IsColumnNull("Status_tb") Then
                MyTransfBcoInfo.Status_tb = Status_tb
            End If

            If Not IsColumnNull("HistLanc_tb") Then
                MyTransfBcoInfo.HistLanc_tb = HistLanc_tb
            End If

            If Not IsColumnNull("CategMovFin_tb") Then
                MyTransfBcoInfo.CategMovFin_tb = CategMovFin_tb
            End If

            If Not IsColumnNull("Anexos_Tb") Then
                MyTransfBcoInfo.Anexos_Tb = Anexos_Tb
            End If

            ' UsrCad_tb and DataCad_tb are read unconditionally, mirroring AddNew, which writes
            ' them without a null test.
            MyTransfBcoInfo.UsrCad_tb = UsrCad_tb

            MyTransfBcoInfo.DataCad_tb = DataCad_tb

            If Not IsColumnNull("DataAlt_tb") Then
                MyTransfBcoInfo.DataAlt_tb = DataAlt_tb
            End If

            If Not IsColumnNull("NossoNumero_tb") Then
                MyTransfBcoInfo.NossoNumero_tb = NossoNumero_tb
            End If

            If Not IsColumnNull("FormaPgto_tb") Then
                MyTransfBcoInfo.FormaPgto_tb = FormaPgto_tb
            End If

            If Not IsColumnNull("TipoPgto_tb") Then
                MyTransfBcoInfo.TipoPgto_tb = TipoPgto_tb
            End If

            If Not IsColumnNull("CapDebito_tb") Then
                MyTransfBcoInfo.CapDebito_tb = CapDebito_tb
            End If

            If Not IsColumnNull("CapCredito_tb") Then
                MyTransfBcoInfo.CapCredito_tb = CapCredito_tb
            End If

            ' EmpresaCred_tb is read directly, matching its unconditional assignment in AddNew.
            MyTransfBcoInfo.EmpresaCred_tb = EmpresaCred_tb

            If Not IsColumnNull("HistLancCred_tb") Then
                MyTransfBcoInfo.HistLancCred_tb = HistLancCred_tb
            End If

            ' TipoTransf_tb and Externa_tb are read unconditionally, like the other non-nullable
            ' columns.
            MyTransfBcoInfo.TipoTransf_tb = TipoTransf_tb

            MyTransfBcoInfo.Externa_tb = Externa_tb

            If Not IsColumnNull("ObraDeb_tb") Then
                MyTransfBcoInfo.ObraDeb_tb = ObraDeb_tb
            End If

            If Not IsColumnNull("ObraCred_tb") Then
                MyTransfBcoInfo.ObraCred_tb = ObraCred_tb
            End If

            If Not IsColumnNull("ConvenioConta_tb") Then
                MyTransfBcoInfo.ConvenioConta_tb = ConvenioConta_tb
            End If

            If Not IsColumnNull("CategMovFinDebito_tb") Then
                MyTransfBcoInfo.CategMovFinDebito_tb = CategMovFinDebito_tb
            End If

            If Not IsColumnNull("DataExtratoAud_tb") Then
                MyTransfBcoInfo.DataExtratoAud_tb = DataExtratoAud_tb
            End If

            ' EnviarSPEDReinf_tb is read unconditionally, the same as in AddNew.
            MyTransfBcoInfo.EnviarSPEDReinf_tb = EnviarSPEDReinf_tb

            If Not IsColumnNull("CodigoTnrr_tb") Then
                MyTransfBcoInfo.CodigoTnrr_tb = CodigoTnrr_tb
            End If

        End If
        ' The result is always a new object and never Nothing. An empty recordset or a cursor past
        ' either end yields an info with no field assigned.
        Return MyTransfBcoInfo
    End Function

#End Region

#Region "TransfBcoColumnNames Inner Class "
    <Microsoft.VisualBasic.ComClass()> _
    Partial Public Class TransfBcoColumnNames

        ''' <summary>
        ''' Each property returns a string equal to its own name, one per column in the same order
        ''' as Parameters. These strings let callers pass column names to methods such as
        ''' IsColumnNull and SetColumnNull without typing literals. They must match the literals
        ''' used in GetInfoData.
        ''' </summary>
        Public ReadOnly Property Empresa_tb() As String
            Get
                Return "Empresa_tb"

            End Get
        End Property

        Public ReadOnly Property NumDoc_tb() As String
            Get
                Return "NumDoc_tb"

            End Get
        End Property

        Public ReadOnly Property Data_tb() As String
            Get
                Return "Data_tb"

            End Get
        End Property

        Public ReadOnly Property BcoDeb_tb() As String
            Get
                Return "BcoDeb_tb"

            End Get
        End Property

        Public ReadOnly Property ContaDeb_tb() As String
            Get
                Return "ContaDeb_tb"

            End Get
        End Property

        Public ReadOnly Property BcoCred_tb() As String
            Get
                Return "BcoCred_tb"

            End Get
        End Property

        Public ReadOnly Property ContaCred_tb() As String
            Get
                Return "ContaCred_tb"

            End Get
        End Property

        Public ReadOnly Property Valor_tb() As String
            Get
                Return "Valor_tb"

            End Get
        End Property

        Public ReadOnly Property UsrAlt_tb() As String
            Get
                Return "UsrAlt_tb"

            End Get
        End Property

        Public ReadOnly Property Obs_tb() As String
            Get
                Return "Obs_tb"

            End Get
        End Property

        Public ReadOnly Property Tipo_tb() As String
            Get
                Return "Tipo_tb"

            End Get
        End Property

        Public ReadOnly Property Status_tb() As String
            Get
                Return "Status_tb"

            End Get
        End Property

        Public ReadOnly Property HistLanc_tb() As String
            Get
                Return "HistLanc_tb"

            End Get
        End Property

        Public ReadOnly Property CategMovFin_tb() As String
            Get
                Return "CategMovFin_tb"

            End Get
        End Property

        Public ReadOnly Property Anexos_Tb() As String
            Get
                Return "Anexos_Tb"

            End Get
        End Property

        Public ReadOnly Property UsrCad_tb() As String
            Get
                Return "UsrCad_tb"

            End Get
        End Property

        Public ReadOnly Property DataCad_tb() As String
            Get
                Return "DataCad_tb"

            End Get
        End Property

        Public ReadOnly Property DataAlt_tb() As String
            Get
                Return "DataAlt_tb"

            End Get
        End Property

        Public ReadOnly Property NossoNumero_tb() As String
            Get
                Return "NossoNumero_tb"

            End Get
        End Property

        Public ReadOnly Property FormaPgto_tb() As String
            Get
                Return "FormaPgto_tb"

            End Get
        End Property

        Public ReadOnly Property TipoPgto_tb() As String
            Get
                Return "TipoPgto_tb"

            End Get
        End Property

        Public ReadOnly Property CapDebito_tb() As String
            Get
                Return "CapDebito_tb"

            End Get
        End Property

        Public ReadOnly Property CapCredito_tb() As String
            Get
                Return "CapCredito_tb"

            End Get
        End Property

        Public ReadOnly Property EmpresaCred_tb() As String
            Get
                Return "EmpresaCred_tb"

            End Get
        End Property

        Public ReadOnly Property HistLancCred_tb() As String
            Get
                Return "HistLancCred_tb"

            End Get
        End Property

        Public ReadOnly Property TipoTransf_tb() As String
            Get
                Return "TipoTransf_tb"

            End Get
        End Property

        Public ReadOnly Property Externa_tb() As String
            Get
                Return "Externa_tb"

            End Get
        End Property

        Public ReadOnly Property ObraDeb_tb() As String
            Get
                Return "ObraDeb_tb"

            End Get
        End Property

        Public ReadOnly Property ObraCred_tb() As String
            Get
                Return "ObraCred_tb"

            End Get
        End Property

        Public ReadOnly Property ConvenioConta_tb() As String
            Get
                Return "ConvenioConta_tb"

            End Get
        End Property

        Public ReadOnly Property CategMovFinDebito_tb() As String
            Get
                Return "CategMovFinDebito_tb"

            End Get
        End Property

        Public ReadOnly Property DataExtratoAud_tb() As String
            Get
                Return "DataExtratoAud_tb"

            End Get
        End Property

        Public ReadOnly Property EnviarSPEDReinf_tb() As String
            Get
                Return "EnviarSPEDReinf_tb"

            End Get
        End Property

        ''' <summary>
        ''' CodigoTnrr_tb is the last column in every list in this class: AddNew, Parameters,
        ''' GetInfoData and here. A new column has to be added in all four places.
        ''' </summary>
        Public ReadOnly Property CodigoTnrr_tb() As String
            Get
                Return "CodigoTnrr_tb"

            End Get
        End Property


    End Class
#End Region

End Class
