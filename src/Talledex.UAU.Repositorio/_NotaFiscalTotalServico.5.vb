' Keeps one row of service-invoice totals, keyed by company and invoice number, in step between a
' NotaFiscalTotalServicoInfo object, ADO command parameters and the in-memory recordset held by
' the SqlClientEntity base. Each write path runs validation first. AddNew then copies the Info's
' values into the current row, reusing a loaded row with the same key instead of adding a second
' one. Insert and Alter hand the Info to the base class. Delete removes the row through the base
' class and then drops the matching cached row, saving and restoring the cursor position and
' filter around that lookup.
Imports Talledex.UAU.DAL
Imports UAUADODB
Partial Public MustInherit Class _NotaFiscalTotalServico
    Inherits SqlClientEntity

#Region " Class Method Declarations "
    ''' <summary>
    ''' Appends the parameters in a fixed sequence: the two key columns, then the ISS, IRRF, PIS,
    ''' COFINS, CSSL and INSS groups, then tax codes, debit bases, retained ISS, the NumCimp columns
    ''' and the CBS/IBS fields. ADO matches parameters to "?" placeholders by position, so a new
    ''' column must go at the same position here as in the command text it is used with.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.Empresa_nfts)
        cmd.Parameters.Append(Parameters.NumNf_nfts)
        cmd.Parameters.Append(Parameters.ValTotServ_nfts)
        cmd.Parameters.Append(Parameters.ISSNota_nfts)
        cmd.Parameters.Append(Parameters.PorcBaseCalculoISS_nfts)
        cmd.Parameters.Append(Parameters.ValBaseCalculoISS_nfts)
        cmd.Parameters.Append(Parameters.PorcISS_nfts)
        cmd.Parameters.Append(Parameters.OrigemBaseCalcISS_nfts)
        cmd.Parameters.Append(Parameters.ValISS_nfts)
        cmd.Parameters.Append(Parameters.DeduzirNfISS_nfts)
        cmd.Parameters.Append(Parameters.PorcBaseCalculoIRRF_nfts)
        cmd.Parameters.Append(Parameters.ValBaseCalculoIRRF_nfts)
        cmd.Parameters.Append(Parameters.PorcIRRF_nfts)
        cmd.Parameters.Append(Parameters.OrigemBaseCalcIRRF_nfts)
        cmd.Parameters.Append(Parameters.ValIRRF_nfts)
        cmd.Parameters.Append(Parameters.DeduzirNfIRRF_nfts)
        cmd.Parameters.Append(Parameters.PorcBaseCalculoPIS_nfts)
        cmd.Parameters.Append(Parameters.ValBaseCalculoPIS_nfts)
        cmd.Parameters.Append(Parameters.PorcPIS_nfts)
        cmd.Parameters.Append(Parameters.OrigemBaseCalcPIS_nfts)
        cmd.Parameters.Append(Parameters.ValPIS_nfts)
        cmd.Parameters.Append(Parameters.DeduzirNfPIS_nfts)
        cmd.Parameters.Append(Parameters.PorcBaseCalculoCOFINS_nfts)
        cmd.Parameters.Append(Parameters.ValBaseCalculoCOFINS_nfts)
        cmd.Parameters.Append(Parameters.PorcCOFINS_nfts)
        cmd.Parameters.Append(Parameters.OrigemBaseCalcCOFINS_nfts)
        cmd.Parameters.Append(Parameters.ValCOFINS_nfts)
        cmd.Parameters.Append(Parameters.DeduzirNfCOFINS_nfts)
        cmd.Parameters.Append(Parameters.PorcBaseCalculoCSSL_nfts)
        cmd.Parameters.Append(Parameters.ValBaseCalculoCSSL_nfts)
        cmd.Parameters.Append(Parameters.PorcCSSL_nfts)
        cmd.Parameters.Append(Parameters.OrigemBaseCalcCSSL_nfts)
        cmd.Parameters.Append(Parameters.ValCSSL_nfts)
        cmd.Parameters.Append(Parameters.DeduzirNfCSSL_nfts)
        cmd.Parameters.Append(Parameters.PorcBaseCalculoINSS_nfts)
        cmd.Parameters.Append(Parameters.ValBaseCalculoINSS_nfts)
        cmd.Parameters.Append(Parameters.PorcINSS_nfts)
        cmd.Parameters.Append(Parameters.OrigemBaseCalcINSS_nfts)
        cmd.Parameters.Append(Parameters.ValINSS_nfts)
        cmd.Parameters.Append(Parameters.DeduzirNfINSS_nfts)
        cmd.Parameters.Append(Parameters.ValBenSociais_nfts)
        cmd.Parameters.Append(Parameters.ValDesconto_nfts)
        cmd.Parameters.Append(Parameters.IncideDescTotServ_nfts)
        cmd.Parameters.Append(Parameters.CodImpostoIRRF_nfts)
        cmd.Parameters.Append(Parameters.CodImpostoPIS_nfts)
        cmd.Parameters.Append(Parameters.CodImpostoCOFINS_nfts)
        cmd.Parameters.Append(Parameters.CodImpostoCSSL_nfts)
        cmd.Parameters.Append(Parameters.CodImpostoINSS_nfts)
        cmd.Parameters.Append(Parameters.CodImpostoISS_nfts)
        cmd.Parameters.Append(Parameters.ValParcDeduzirIRRF_nfts)
        cmd.Parameters.Append(Parameters.ValBasePisDebito_nfts)
        cmd.Parameters.Append(Parameters.ValPisDebito_nfts)
        cmd.Parameters.Append(Parameters.ValBaseCofinsDebito_nfts)
        cmd.Parameters.Append(Parameters.ValCofinsDebito_nfts)
        cmd.Parameters.Append(Parameters.PorcISSRetido_nfts)
        cmd.Parameters.Append(Parameters.ValISSRetido_nfts)
        cmd.Parameters.Append(Parameters.NumCimpISS_nfts)
        cmd.Parameters.Append(Parameters.NumCimpIRRF_nfts)
        cmd.Parameters.Append(Parameters.NumCimpPIS_nfts)
        cmd.Parameters.Append(Parameters.NumCimpCOFINS_nfts)
        cmd.Parameters.Append(Parameters.NumCimpCSLL_nfts)
        cmd.Parameters.Append(Parameters.NumCimpINSS_nfts)
        cmd.Parameters.Append(Parameters.PorcCBS_nfts)
        cmd.Parameters.Append(Parameters.PorcCBSEfetiva_nfts)
        cmd.Parameters.Append(Parameters.PorcIBSUF_nfts)
        cmd.Parameters.Append(Parameters.PorcIBSUFEfetiva_nfts)
        cmd.Parameters.Append(Parameters.PorcIBSMunicipio_nfts)
        cmd.Parameters.Append(Parameters.PorcIBSMunicipioEfetiva_nfts)
        cmd.Parameters.Append(Parameters.ValBaseCBSIBS_nfts)
        cmd.Parameters.Append(Parameters.ValCBS_nfts)
        cmd.Parameters.Append(Parameters.ValIBSUF_nfts)
        cmd.Parameters.Append(Parameters.ValIBSMunicipio_nfts)
        cmd.Parameters.Append(Parameters.PorcentReducaoCBS_nfts)
        cmd.Parameters.Append(Parameters.PorcentReducaoIBS_nfts)
    End Sub

    ''' <summary>
    ''' The composite key is company plus invoice number. This is the same pair that Delete(Int16,
    ''' Int32) puts into an otherwise empty Info and that Delete(Info) copies into its lookup
    ''' object.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_nfts", "NumNf_nfts"}
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. It returns
    ''' nothing, so callers read the current row's properties afterwards. With an empty recordset,
    ''' the first branch catches any Index of zero or more, and its loop runs no times, so the
    ''' cursor is only rewound.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' When Index is at or past the end, the cursor steps RowCount - 1 times from the
        ' first row. With RowCount 3 and Index 5, two MoveNext calls leave it on the last
        ' row.
        If Index >= RowCount Then
            Rewind()
            For i = 0 To RowCount - 2
                MoveNext()
            Next
            Exit Sub
        End If
        ' Zero or negative indexes clamp to the first row, the same way indexes past the end clamp
        ' to the last row above.
        If Index <= 0 Then
            Rewind()
            Exit Sub
        End If
        ' Takes Index steps from the first row: Index 2 gives two MoveNext calls and lands on the
        ' third row.
        Rewind()
        For i = 0 To Index - 1
            MoveNext()
        Next

    End Sub
#End Region

#Region " Class Property Declarations "
    ''' <summary>
    ''' Creates the proxy on first read and registers it with Query only then. Later reads return
    ''' the same instance, so join settings made through it accumulate on one proxy that Query
    ''' already knows about.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#End Region

#Region "Validações"

    '**atenção qualquer alteração nas linhas abaixo serão perdidas, pois é utilizado T4,caso deseje que estas linhas não
    '**sofram alterações efetue a modificação manualmente na camada de negócios.
    Private Sub ValidaDados(ByVal objNotaFiscalTotalServicoInfo As NotaFiscalTotalServicoInfo)
        ' AddNew, Insert and Alter all validate through this single method. The bare Throw
        ' rethrows the original exception with its stack trace intact, so callers see where the
        ' failure first happened.
        Try
            ValidaDadosNotNull(objNotaFiscalTotalServicoInfo)
        Catch e As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Both Delete overloads pass the key values here before any row is removed, so key checks for
    ''' deletes belong in this method.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Empresa_nfts As Int16, ByVal NumNf_nfts As Int32)
    End Sub

    '**atenção qualquer alteração nas linhas abaixo serão perdidas, pois é utilizado T4, caso deseje que estas linhas não
    '**sofram alterações efetue a modificação manualmente na camada de negócios.
    Private Sub ValidaDadosNotNull(ByVal objNotaFiscalTotalServicoInfo As NotaFiscalTotalServicoInfo)
        ' Checks added here should append their text to Msg. Only a non-empty Msg raises
        ' ExceptionValoresInvalidos, with Msg as its second argument, so with no messages
        ' collected validation passes silently.
        Dim Msg As String
        Msg = ""
        Try
            If (Msg <> "") Then
                Throw New ExceptionValoresInvalidos("", Msg)
            End If
        Catch e As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "AddNew"

    ''' <summary>
    ''' Chooses the row to fill before writing any value. If rows are loaded, it looks the key up
    ''' and appends a new row only when the lookup reaches EOF. Otherwise the cursor rests on the
    ''' matching row and the assignments below overwrite it. For example, if a row with company 1
    ''' and invoice 500 is loaded, AddNew with that key updates that row instead of adding a
    ''' duplicate.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objNotaFiscalTotalServicoInfo As NotaFiscalTotalServicoInfo)
        Try
            ValidaDados(objNotaFiscalTotalServicoInfo)
            If (RowCount <> 0) Then
                FindByPrimaryKey(objNotaFiscalTotalServicoInfo)
                If DefaultView.EOF Then
                    Call MyBase.AddNew()
                End If
            Else
                ' With nothing loaded there is nothing to match, so a new row is always appended
                ' without a lookup.
                Call MyBase.AddNew()
            End If

            ' The key columns are written first, then the remaining columns, all onto whichever
            ' row the branch above left current.
            Empresa_nfts = objNotaFiscalTotalServicoInfo.Empresa_nfts
            NumNf_nfts = objNotaFiscalTotalServicoInfo.NumNf_nfts
            ValTotServ_nfts = objNotaFiscalTotalServicoInfo.ValTotServ_nfts
            ' Columns that can be null in the Info are not copied blindly. If IsColumnNull reports
            ' the Info's column as null, the row's column is set to null; otherwise the value is
            ' copied. This applies to ISSNota, the six CodImposto columns and the six NumCimp
            ' columns. Every other column is assigned directly.
            If objNotaFiscalTotalServicoInfo.IsColumnNull(objNotaFiscalTotalServicoInfo.ColumnNames.ISSNota_nfts) Then
                SetColumnNull(objNotaFiscalTotalServicoInfo.ColumnNames.ISSNota_nfts)
            Else
                ISSNota_nfts = objNotaFiscalTotalServicoInfo.ISSNota_nfts
            End If
            PorcBaseCalculoISS_nfts = objNotaFiscalTotalServicoInfo.PorcBaseCalculoISS_nfts
            ValBaseCalculoISS_nfts = objNotaFiscalTotalServicoInfo.ValBaseCalculoISS_nfts
            PorcISS_nfts = objNotaFiscalTotalServicoInfo.PorcISS_nfts
            OrigemBaseCalcISS_nfts = objNotaFiscalTotalServicoInfo.OrigemBaseCalcISS_nfts
            ValISS_nfts = objNotaFiscalTotalServicoInfo.ValISS_nfts
            DeduzirNfISS_nfts = objNotaFiscalTotalServicoInfo.DeduzirNfISS_nfts
            PorcBaseCalculoIRRF_nfts = objNotaFiscalTotalServicoInfo.PorcBaseCalculoIRRF_nfts
            ValBaseCalculoIRRF_nfts = objNotaFiscalTotalServicoInfo.ValBaseCalculoIRRF_nfts
            PorcIRRF_nfts = objNotaFiscalTotalServicoInfo.PorcIRRF_nfts
            OrigemBaseCalcIRRF_nfts = objNotaFiscalTotalServicoInfo.OrigemBaseCalcIRRF_nfts
            ValIRRF_nfts = objNotaFiscalTotalServicoInfo.ValIRRF_nfts
            DeduzirNfIRRF_nfts = objNotaFiscalTotalServicoInfo.DeduzirNfIRRF_nfts
            PorcBaseCalculoPIS_nfts = objNotaFiscalTotalServicoInfo.PorcBaseCalculoPIS_nfts
            ValBaseCalculoPIS_nfts = objNotaFiscalTotalServicoInfo.ValBaseCalculoPIS_nfts
            PorcPIS_nfts = objNotaFiscalTotalServicoInfo.PorcPIS_nfts
            OrigemBaseCalcPIS_nfts = objNotaFiscalTotalServicoInfo.OrigemBaseCalcPIS_nfts
            ValPIS_nfts = objNotaFiscalTotalServicoInfo.ValPIS_nfts
            DeduzirNfPIS_nfts = objNotaFiscalTotalServicoInfo.DeduzirNfPIS_nfts
            PorcBaseCalculoCOFINS_nfts = objNotaFiscalTotalServicoInfo.PorcBaseCalculoCOFINS_nfts
            ValBaseCalculoCOFINS_nfts = objNotaFiscalTotalServicoInfo.ValBaseCalculoCOFINS_nfts
            PorcCOFINS_nfts = objNotaFiscalTotalServicoInfo.PorcCOFINS_nfts
            OrigemBaseCalcCOFINS_nfts = objNotaFiscalTotalServicoInfo.OrigemBaseCalcCOFINS_nfts
            ValCOFINS_nfts = objNotaFiscalTotalServicoInfo.ValCOFINS_nfts
            DeduzirNfCOFINS_nfts = objNotaFiscalTotalServicoInfo.DeduzirNfCOFINS_nfts
            PorcBaseCalculoCSSL_nfts = objNotaFiscalTotalServicoInfo.PorcBaseCalculoCSSL_nfts
            ValBaseCalculoCSSL_nfts = objNotaFiscalTotalServicoInfo.ValBaseCalculoCSSL_nfts
            PorcCSSL_nfts = objNotaFiscalTotalServicoInfo.PorcCSSL_nfts
            OrigemBaseCalcCSSL_nfts = objNotaFiscalTotalServicoInfo.OrigemBaseCalcCSSL_nfts
            ValCSSL_nfts = objNotaFiscalTotalServicoInfo.ValCSSL_nfts
            DeduzirNfCSSL_nfts = objNotaFiscalTotalServicoInfo.DeduzirNfCSSL_nfts
            PorcBaseCalculoINSS_nfts = objNotaFiscalTotalServicoInfo.PorcBaseCalculoINSS_nfts
            ValBaseCalculoINSS_nfts = objNotaFiscalTotalServicoInfo.ValBaseCalculoINSS_nfts
            PorcINSS_nfts = objNotaFiscalTotalServicoInfo.PorcINSS_nfts
            OrigemBaseCalcINSS_nfts = objNotaFiscalTotalServicoInfo.OrigemBaseCalcINSS_nfts
            ValINSS_nfts = objNotaFiscalTotalServicoInfo.ValINSS_nfts
            DeduzirNfINSS_nfts = objNotaFiscalTotalServicoInfo.DeduzirNfINSS_nfts
            ValBenSociais_nfts = objNotaFiscalTotalServicoInfo.ValBenSociais_nfts
            ValDesconto_nfts = objNotaFiscalTotalServicoInfo.ValDesconto_nfts
            IncideDescTotServ_nfts = objNotaFiscalTotalServicoInfo.IncideDescTotServ_nfts
            ' Each tax code column follows the same pattern, so a missing code in the Info stays
            ' null in the row instead of getting a default value.
            If objNotaFiscalTotalServicoInfo.IsColumnNull(objNotaFiscalTotalServicoInfo.ColumnNames.CodImpostoIRRF_nfts) Then
                SetColumnNull(objNotaFiscalTotalServicoInfo.ColumnNames.CodImpostoIRRF_nfts)
            Else
                CodImpostoIRRF_nfts = objNotaFiscalTotalServicoInfo.CodImpostoIRRF_nfts
            End If
            If objNotaFiscalTotalServicoInfo.IsColumnNull(objNotaFiscalTotalServicoInfo.ColumnNames.CodImpostoPIS_nfts) Then
                SetColumnNull(objNotaFiscalTotalServicoInfo.ColumnNames.CodImpostoPIS_nfts)
            Else
                CodImpostoPIS_nfts = objNotaFiscalTotalServicoInfo.CodImpostoPIS_nfts
            End If
            If objNotaFiscalTotalServicoInfo.IsColumnNull(objNotaFiscalTotalServicoInfo.ColumnNames.CodImpostoCOFINS_nfts) Then
                SetColumnNull(objNotaFiscalTotalServicoInfo.ColumnNames.CodImpostoCOFINS_nfts)
            Else
                CodImpostoCOFINS_nfts = objNotaFiscalTotalServicoInfo.CodImpostoCOFINS_nfts
            End If
            If objNotaFiscalTotalServicoInfo.IsColumnNull(objNotaFiscalTotalServicoInfo.ColumnNames.CodImpostoCSSL_nfts) Then
                SetColumnNull(objNotaFiscalTotalServicoInfo.ColumnNames.CodImpostoCSSL_nfts)
            Else
                CodImpostoCSSL_nfts = objNotaFiscalTotalServicoInfo.CodImpostoCSSL_nfts
            End If
            If objNotaFiscalTotalServicoInfo.IsColumnNull(objNotaFiscalTotalServicoInfo.ColumnNames.CodImpostoINSS_nfts) Then
                SetColumnNull(objNotaFiscalTotalServicoInfo.ColumnNames.CodImpostoINSS_nfts)
            Else
                CodImpostoINSS_nfts = objNotaFiscalTotalServicoInfo.CodImpostoINSS_nfts
            End If
            If objNotaFiscalTotalServicoInfo.IsColumnNull(objNotaFiscalTotalServicoInfo.ColumnNames.CodImpostoISS_nfts) Then
                SetColumnNull(objNotaFiscalTotalServicoInfo.ColumnNames.CodImpostoISS_nfts)
            Else
                CodImpostoISS_nfts = objNotaFiscalTotalServicoInfo.CodImpostoISS_nfts
            End If
            ' The IRRF deduction, the PIS/COFINS debit columns and the retained-ISS columns are
            ' copied without a null check.
            ValParcDeduzirIRRF_nfts = objNotaFiscalTotalServicoInfo.ValParcDeduzirIRRF_nfts
            ValBasePisDebito_nfts = objNotaFiscalTotalServicoInfo.ValBasePisDebito_nfts
            ValPisDebito_nfts = objNotaFiscalTotalServicoInfo.ValPisDebito_nfts
            ValBaseCofinsDebito_nfts = objNotaFiscalTotalServicoInfo.ValBaseCofinsDebito_nfts
            ValCofinsDebito_nfts = objNotaFiscalTotalServicoInfo.ValCofinsDebito_nfts
            PorcISSRetido_nfts = objNotaFiscalTotalServicoInfo.PorcISSRetido_nfts
            ValISSRetido_nfts = objNotaFiscalTotalServicoInfo.ValISSRetido_nfts
            ' The NumCimp columns copy nulls through the same way as the tax codes above. Note
            ' that the CSLL spelling used here differs from the CSSL spelling in the other column
            ' names.
            If objNotaFiscalTotalServicoInfo.IsColumnNull(objNotaFiscalTotalServicoInfo.ColumnNames.NumCimpISS_nfts) Then
                SetColumnNull(objNotaFiscalTotalServicoInfo.ColumnNames.NumCimpISS_nfts)
            Else
                NumCimpISS_nfts = objNotaFiscalTotalServicoInfo.NumCimpISS_nfts
            End If
            If objNotaFiscalTotalServicoInfo.IsColumnNull(objNotaFiscalTotalServicoInfo.ColumnNames.NumCimpIRRF_nfts) Then
                SetColumnNull(objNotaFiscalTotalServicoInfo.ColumnNames.NumCimpIRRF_nfts)
            Else
                NumCimpIRRF_nfts = objNotaFiscalTotalServicoInfo.NumCimpIRRF_nfts
            End If
            If objNotaFiscalTotalServicoInfo.IsColumnNull(objNotaFiscalTotalServicoInfo.ColumnNames.NumCimpPIS_nfts) Then
                SetColumnNull(objNotaFiscalTotalServicoInfo.ColumnNames.NumCimpPIS_nfts)
            Else
                NumCimpPIS_nfts = objNotaFiscalTotalServicoInfo.NumCimpPIS_nfts
            End If
            If objNotaFiscalTotalServicoInfo.IsColumnNull(objNotaFiscalTotalServicoInfo.ColumnNames.NumCimpCOFINS_nfts) Then
                SetColumnNull(objNotaFiscalTotalServicoInfo.ColumnNames.NumCimpCOFINS_nfts)
            Else
                NumCimpCOFINS_nfts = objNotaFiscalTotalServicoInfo.NumCimpCOFINS_nfts
            End If
            If objNotaFiscalTotalServicoInfo.IsColumnNull(objNotaFiscalTotalServicoInfo.ColumnNames.NumCimpCSLL_nfts) Then
                SetColumnNull(objNotaFiscalTotalServicoInfo.ColumnNames.NumCimpCSLL_nfts)
            Else
                NumCimpCSLL_nfts = objNotaFiscalTotalServicoInfo.NumCimpCSLL_nfts
            End If
            If objNotaFiscalTotalServicoInfo.IsColumnNull(objNotaFiscalTotalServicoInfo.ColumnNames.NumCimpINSS_nfts) Then
                SetColumnNull(objNotaFiscalTotalServicoInfo.ColumnNames.NumCimpINSS_nfts)
            Else
                NumCimpINSS_nfts = objNotaFiscalTotalServicoInfo.NumCimpINSS_nfts
            End If
            ' The CBS and IBS rates, effective rates, base, values and reduction percentages are
            ' copied directly, with no null check.
            PorcCBS_nfts = objNotaFiscalTotalServicoInfo.PorcCBS_nfts
            PorcCBSEfetiva_nfts = objNotaFiscalTotalServicoInfo.PorcCBSEfetiva_nfts
            PorcIBSUF_nfts = objNotaFiscalTotalServicoInfo.PorcIBSUF_nfts
            PorcIBSUFEfetiva_nfts = objNotaFiscalTotalServicoInfo.PorcIBSUFEfetiva_nfts
            PorcIBSMunicipio_nfts = objNotaFiscalTotalServicoInfo.PorcIBSMunicipio_nfts
            PorcIBSMunicipioEfetiva_nfts = objNotaFiscalTotalServicoInfo.PorcIBSMunicipioEfetiva_nfts
            ValBaseCBSIBS_nfts = objNotaFiscalTotalServicoInfo.ValBaseCBSIBS_nfts
            ValCBS_nfts = objNotaFiscalTotalServicoInfo.ValCBS_nfts
            ValIBSUF_nfts = objNotaFiscalTotalServicoInfo.ValIBSUF_nfts
            ValIBSMunicipio_nfts = objNotaFiscalTotalServicoInfo.ValIBSMunicipio_nfts
            PorcentReducaoCBS_nfts = objNotaFiscalTotalServicoInfo.PorcentReducaoCBS_nfts
            PorcentReducaoIBS_nfts = objNotaFiscalTotalServicoInfo.PorcentReducaoIBS_nfts
        Catch e As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Insert"

    Public Sub Insert(ByVal objNotaFiscalTotalServicoInfo As NotaFiscalTotalServicoInfo)
        Try
            ' The Info is validated before the base class sees it, so a validation exception stops
            ' the insert before anything is sent.
            ValidaDados(objNotaFiscalTotalServicoInfo)
            ' The base class receives the whole Info. This method itself does not touch the loaded
            ' rows, unlike Delete.
            MyBase.Insert(objNotaFiscalTotalServicoInfo)
        Catch e As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Update"

    Public Sub Alter(ByVal objNotaFiscalTotalServicoInfo As NotaFiscalTotalServicoInfo)
        Try
            ValidaDados(objNotaFiscalTotalServicoInfo)
            ' Alter follows the same steps as Insert: validate, then hand the whole Info to the
            ' base class, with no local change to the cached rows here.
            MyBase.Alter(objNotaFiscalTotalServicoInfo)
        Catch e As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Delete"

    Public Sub Delete(ByVal Empresa_nfts As Int16, ByVal NumNf_nfts As Int32)
        Try
            ValidaDELETE(Empresa_nfts, NumNf_nfts)
            ' Builds an Info that carries only the two key values and routes it to the Info
            ' overload, so the cached-row cleanup there also runs for key-only deletes.
            Dim objNotaFiscalTotalServicoInfo As New NotaFiscalTotalServicoInfo()
            objNotaFiscalTotalServicoInfo.Empresa_nfts = Empresa_nfts
            objNotaFiscalTotalServicoInfo.NumNf_nfts = NumNf_nfts
            Delete(objNotaFiscalTotalServicoInfo)
        Catch e As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objNotaFiscalTotalServicoInfo As NotaFiscalTotalServicoInfo)
        Dim Act_ As New NotaFiscalTotalServico()
        Try
            ValidaDELETE(objNotaFiscalTotalServicoInfo.Empresa_nfts, objNotaFiscalTotalServicoInfo.NumNf_nfts)
            ' Deletes through the base class first. The steps below only bring the loaded
            ' recordset in line with that delete.
            MyBase.Delete(objNotaFiscalTotalServicoInfo)
            ' With no rows loaded there is nothing to clean up locally, so the lookup and the
            ' saving of position are skipped.
            If (RowCount <> 0) Then
                ' FindByPrimaryKey moves the cursor and may change the filter, so the caller's
                ' position and filter are saved here and restored afterwards.
                ArmazenarPosicaoEFiltro()
                ' The lookup uses a fresh object holding only the key, so the search depends on
                ' company and invoice number alone, whatever else the caller's Info contains.
                Dim objKeys As New NotaFiscalTotalServicoInfo()
                objKeys.Empresa_nfts = objNotaFiscalTotalServicoInfo.Empresa_nfts
                objKeys.NumNf_nfts = objNotaFiscalTotalServicoInfo.NumNf_nfts
                FindByPrimaryKey(objKeys)
                If (DefaultView.EOF = False) Then
                    ' Only the current, matched row is removed. AcceptChanges on that same row
                    ' commits the removal locally, so the cached recordset no longer shows a row
                    ' the base class has already deleted.
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Position and filter are restored whether or not a matching row was found, so the
                ' caller's cursor looks the same as before the delete.
                RestaurarPosicaoFiltro()
            End If
        Catch e As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
