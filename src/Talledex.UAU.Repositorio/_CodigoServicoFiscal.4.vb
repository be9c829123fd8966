' Maps one fiscal service code record, keyed by the single column Num_csf, onto the
' SqlClientEntity base, and adds validation and row-copying around the base insert, update and
' delete calls. AddNew, Insert and Alter each run ValidaDados first, so a record missing
' Descr_csf, UsrCad_csf or a set DataCad_csf throws before anything is written. AddNew reuses a
' loaded row with the same key when one is found; otherwise it appends a new one. It then copies
' every column except Num_csf from the Info object, carrying nulls across for the optional
' columns. Delete removes the record through the base class and then also drops the matching
' loaded row, keeping the caller's cursor and filter. The shared state is the loaded row set and
' its cursor (RowCount, DefaultView, Rewind/MoveNext) plus the lazily created _joins proxy.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.Classes.Exceptions

Partial Public MustInherit Class _CodigoServicoFiscal
    Inherits SqlClientEntity



#Region " Query Mapping "


    ''' <summary>
    ''' Appends the command's parameters in one fixed sequence: description, the per-tax base, rate
    ''' and deduction columns, audit fields, the optional codes, and the key last. ADO commands bind
    ''' appended parameters by position, so this sequence must match the placeholder order of the
    ''' command text that uses them. Inserting or moving a line here shifts every later value into
    ''' the wrong column.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Descr_csf)

        cmd.Parameters.Append(Parameters.PorcBaseCalculoIRRF_csf)

        cmd.Parameters.Append(Parameters.PorcIRRF_csf)

        cmd.Parameters.Append(Parameters.DeduzirNfIRRF_csf)

        cmd.Parameters.Append(Parameters.ReterINSSMenorQueMinimo_csf)

        cmd.Parameters.Append(Parameters.PorcBaseCalculoINSS_csf)

        cmd.Parameters.Append(Parameters.PorcINSS_csf)

        cmd.Parameters.Append(Parameters.DeduzirNfINSS_csf)

        cmd.Parameters.Append(Parameters.PorcBaseCalculoPIS_csf)

        cmd.Parameters.Append(Parameters.PorcPIS_csf)

        cmd.Parameters.Append(Parameters.DeduzirNfPIS_csf)

        cmd.Parameters.Append(Parameters.PorcBaseCalculoCOFINS_csf)

        cmd.Parameters.Append(Parameters.PorcCOFINS_csf)

        cmd.Parameters.Append(Parameters.DeduzirNfCOFINS_csf)

        cmd.Parameters.Append(Parameters.PorcBaseCalculoCSLL_csf)

        cmd.Parameters.Append(Parameters.PorcCSLL_csf)

        cmd.Parameters.Append(Parameters.DeduzirNfCSLL_csf)

        cmd.Parameters.Append(Parameters.UsrCad_csf)

        cmd.Parameters.Append(Parameters.DataCad_csf)

        cmd.Parameters.Append(Parameters.AtInat_csf)

        cmd.Parameters.Append(Parameters.NumCimpIRRF_csf)

        cmd.Parameters.Append(Parameters.NumCimpPIS_csf)

        cmd.Parameters.Append(Parameters.NumCimpCOFINS_csf)

        cmd.Parameters.Append(Parameters.NumCimpCSLL_csf)

        cmd.Parameters.Append(Parameters.NumCimpINSS_csf)

        cmd.Parameters.Append(Parameters.PorcBaseCalculoISS_csf)

        cmd.Parameters.Append(Parameters.PorcISS_csf)

        cmd.Parameters.Append(Parameters.DeduzirNfISS_csf)

        cmd.Parameters.Append(Parameters.NumCimpISS_csf)

        cmd.Parameters.Append(Parameters.UsoPara_csf)

        cmd.Parameters.Append(Parameters.CodigoTtsr_csf)

        cmd.Parameters.Append(Parameters.PorcBaseCalculoINSSAdicional_csf)

        cmd.Parameters.Append(Parameters.PorcINSSAdicional_csf)

        cmd.Parameters.Append(Parameters.DeduzirNfINSSAdicional_csf)

        cmd.Parameters.Append(Parameters.TipoINSSAdicional_csf)

        cmd.Parameters.Append(Parameters.CodigoCsrf_csf)

        cmd.Parameters.Append(Parameters.CapISS_csf)

        cmd.Parameters.Append(Parameters.CapIRRF_csf)

        cmd.Parameters.Append(Parameters.CapPIS_csf)

        cmd.Parameters.Append(Parameters.CapCOFINS_csf)

        cmd.Parameters.Append(Parameters.CapCSLL_csf)

        cmd.Parameters.Append(Parameters.CapINSS_csf)

        cmd.Parameters.Append(Parameters.CodigoTnrr_csf)

        cmd.Parameters.Append(Parameters.CodigoNbs_csf)

        cmd.Parameters.Append(Parameters.NumSTCBSIBS_csf)

        cmd.Parameters.Append(Parameters.NumClassTrib_csf)

        cmd.Parameters.Append(Parameters.NumCimpCBS_csf)

        cmd.Parameters.Append(Parameters.NumCimpIBSUF_csf)

        cmd.Parameters.Append(Parameters.NumCimpIBSMun_csf)

        cmd.Parameters.Append(Parameters.CapCBS_csf)

        cmd.Parameters.Append(Parameters.CapIBSUF_csf)

        cmd.Parameters.Append(Parameters.CapIBSMun_csf)

        cmd.Parameters.Append(Parameters.PorcentReducaoCBS_csf)

        cmd.Parameters.Append(Parameters.PorcentReducaoIBS_csf)

        cmd.Parameters.Append(Parameters.CodigoTctn_csf)

        cmd.Parameters.Append(Parameters.NumSTCBSIBSReg_csf)

        cmd.Parameters.Append(Parameters.NumClassTribReg_csf)

        cmd.Parameters.Append(Parameters.CodigoTiop_csf)

        cmd.Parameters.Append(Parameters.TipoOperacao_csf)

        ' The key goes after every data column. Moving it up would hand the key to whichever
        ' placeholder now sits in its slot.
        cmd.Parameters.Append(Parameters.Num_csf)

    End Sub


    ''' <summary>
    ''' The key list holds only Num_csf. FindByPrimaryKey in AddNew and Delete is always given an
    ''' Info object whose Num_csf is the field that matters.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_csf"}
    End Function


    ''' <summary>
    ''' The identity column is the same column as the key. Insert returns the Info object's Num_csf
    ''' after MyBase.Insert, so the caller gets whatever value that object holds once the base call
    ''' returns.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_csf"
    End Function


    ''' <summary>
    ''' Positions the cursor by moving forward from the first row. Index 0 or below stays on the
    ''' first row. An Index of RowCount or more ends on the last row. For example, with 5 rows,
    ''' Index 2 makes two MoveNext calls and lands on the third row, while Index 9 makes four
    ''' calls and lands on the last row. With no rows, any Index just rewinds.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' RowCount - 1 moves from the first row go to the last row.
        If (Index >= Me.RowCount) Then
            Me.Rewind()
            Dim i As Integer
            ' With one row the upper bound is -1, so the loop never runs and the cursor stays on
            ' that single row. With zero rows the bound is -2, so only the rewind happens.
            For i = 0 To (Me.RowCount - 2)
                Me.MoveNext()
            Next
        Else
            If (Index <= 0) Then
                Me.Rewind()
            Else
                ' Every branch rewinds first, so the move count is absolute from the first row and
                ' never relative to wherever the cursor was left.
                Me.Rewind()
                Dim i As Integer
                ' The loop runs Index times. For example, Index 3 makes three MoveNext calls (i =
                ' 0, 1, 2) and lands on the fourth row.
                For i = 0 To (Index - 1)
                    Me.MoveNext()
                Next
            End If
        End If

    End Sub


#End Region


#Region " Join Mapping "


    ''' <summary>
    ''' The proxy is built on first access and registered with the base Query only then. Every later
    ''' read returns the same _joins instance, so SetJoins runs at most once per entity object.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property


#End Region


#Region " Update "


    ''' <summary>
    ''' Shared gate for AddNew, Insert and Alter, each of which calls it before changing anything. A
    ''' missing required field therefore aborts the operation with no row added or sent. The bare
    ''' Throw rethrows the original exception with its stack trace intact.
    ''' </summary>
    Private Sub ValidaDados(objCodigoServicoFiscalInfo As CodigoServicoFiscalInfo)
        Try

            ValidaDadosNotNull(objCodigoServicoFiscalInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region

#Region " Delete "

    ''' <summary>
    ''' Both Delete overloads call this with the key before the base delete or any local row
    ''' removal. Its body performs no check, so every key passes through to the delete.
    ''' </summary>
    Private Sub ValidaDELETE(Num_csf As Int32)

    End Sub
#End Region

#Region " Validações "

    ''' <summary>
    ''' Collects the names of all missing required fields into one comma-separated string and throws
    ''' once, so the caller sees every problem together rather than only the first. For example,
    ''' with Descr_csf Nothing and DataCad_csf unset, strCampos becomes "Descr_csf,DataCad_csf,"
    ''' with its trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objCodigoServicoFiscalInfo As CodigoServicoFiscalInfo)
        Dim strCampos As String = ""

        Try
            ' The Then branch is empty, so the name is appended only when the value is Nothing. An
            ' empty but non-Nothing string passes.
            If Not objCodigoServicoFiscalInfo.Descr_csf Is Nothing Then Else strCampos = strCampos & "Descr_csf,"

            If Not objCodigoServicoFiscalInfo.UsrCad_csf Is Nothing Then Else strCampos = strCampos & "UsrCad_csf,"

            ' A Date cannot be Nothing, so an unassigned date is detected by comparing against
            ' midnight with no date part, which is the value of an unassigned Date. Any other
            ' date, including midnight on a real day, passes.
            If Not objCodigoServicoFiscalInfo.DataCad_csf = CDate("#12:00:00 AM#") Then Else strCampos = strCampos & "DataCad_csf,"


            ' The exception carries an empty first argument and the collected field list as its
            ' second.
            If strCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

#End Region
#Region " AddNew "


    ''' <summary>
    ''' Validates first, so nothing is added or overwritten when required fields are missing. With
    ''' rows loaded, it looks up the Info object's key. DefaultView at EOF means no match, so a new
    ''' row is appended. Otherwise the cursor is left on the matching row and the assignments below
    ''' overwrite it in place. With no rows loaded there is nothing to search, so a new row is
    ''' always appended. Num_csf itself is never copied into the row here.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCodigoServicoFiscalInfo As CodigoServicoFiscalInfo)
        Try
            ValidaDados(objCodigoServicoFiscalInfo)
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objCodigoServicoFiscalInfo)
                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Columns assigned directly, like this one, take whatever the Info property returns,
            ' with no null check.
            Me.Descr_csf = objCodigoServicoFiscalInfo.Descr_csf

            Me.PorcBaseCalculoIRRF_csf = objCodigoServicoFiscalInfo.PorcBaseCalculoIRRF_csf

            Me.PorcIRRF_csf = objCodigoServicoFiscalInfo.PorcIRRF_csf

            Me.DeduzirNfIRRF_csf = objCodigoServicoFiscalInfo.DeduzirNfIRRF_csf

            Me.ReterINSSMenorQueMinimo_csf = objCodigoServicoFiscalInfo.ReterINSSMenorQueMinimo_csf

            Me.PorcBaseCalculoINSS_csf = objCodigoServicoFiscalInfo.PorcBaseCalculoINSS_csf

            Me.PorcINSS_csf = objCodigoServicoFiscalInfo.PorcINSS_csf

            Me.DeduzirNfINSS_csf = objCodigoServicoFiscalInfo.DeduzirNfINSS_csf

            Me.PorcBaseCalculoPIS_csf = objCodigoServicoFiscalInfo.PorcBaseCalculoPIS_csf

            Me.PorcPIS_csf = objCodigoServicoFiscalInfo.PorcPIS_csf

            Me.DeduzirNfPIS_csf = objCodigoServicoFiscalInfo.DeduzirNfPIS_csf

            Me.PorcBaseCalculoCOFINS_csf = objCodigoServicoFiscalInfo.PorcBaseCalculoCOFINS_csf

            Me.PorcCOFINS_csf = objCodigoServicoFiscalInfo.PorcCOFINS_csf

            Me.DeduzirNfCOFINS_csf = objCodigoServicoFiscalInfo.DeduzirNfCOFINS_csf

            Me.PorcBaseCalculoCSLL_csf = objCodigoServicoFiscalInfo.PorcBaseCalculoCSLL_csf

            Me.PorcCSLL_csf = objCodigoServicoFiscalInfo.PorcCSLL_csf

            Me.DeduzirNfCSLL_csf = objCodigoServicoFiscalInfo.DeduzirNfCSLL_csf

            Me.UsrCad_csf = objCodigoServicoFiscalInfo.UsrCad_csf

            Me.DataCad_csf = objCodigoServicoFiscalInfo.DataCad_csf

            Me.AtInat_csf = objCodigoServicoFiscalInfo.AtInat_csf


            ' Optional columns copy the null state rather than the value. A null in the Info
            ' object becomes SetColumnNull on the row instead of being read through the typed
            ' property. The same pattern repeats for each remaining optional column below.
            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.NumCimpIRRF_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.NumCimpIRRF_csf)
            Else
                Me.NumCimpIRRF_csf = objCodigoServicoFiscalInfo.NumCimpIRRF_csf
            End If

            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.NumCimpPIS_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.NumCimpPIS_csf)
            Else
                Me.NumCimpPIS_csf = objCodigoServicoFiscalInfo.NumCimpPIS_csf
            End If

            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.NumCimpCOFINS_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.NumCimpCOFINS_csf)
            Else
                Me.NumCimpCOFINS_csf = objCodigoServicoFiscalInfo.NumCimpCOFINS_csf
            End If

            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.NumCimpCSLL_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.NumCimpCSLL_csf)
            Else
                Me.NumCimpCSLL_csf = objCodigoServicoFiscalInfo.NumCimpCSLL_csf
            End If

            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.NumCimpINSS_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.NumCimpINSS_csf)
            Else
                Me.NumCimpINSS_csf = objCodigoServicoFiscalInfo.NumCimpINSS_csf
            End If

            ' The ISS base, rate and deduction columns are assigned directly, like the other tax
            ' groups. Only the ISS tax-code number below gets the null-aware copy.
            Me.PorcBaseCalculoISS_csf = objCodigoServicoFiscalInfo.PorcBaseCalculoISS_csf

            Me.PorcISS_csf = objCodigoServicoFiscalInfo.PorcISS_csf

            Me.DeduzirNfISS_csf = objCodigoServicoFiscalInfo.DeduzirNfISS_csf


            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.NumCimpISS_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.NumCimpISS_csf)
            Else
                Me.NumCimpISS_csf = objCodigoServicoFiscalInfo.NumCimpISS_csf
            End If

            ' UsoPara_csf is copied without a null check, although it sits among optional columns
            ' that have one.
            Me.UsoPara_csf = objCodigoServicoFiscalInfo.UsoPara_csf


            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CodigoTtsr_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CodigoTtsr_csf)
            Else
                Me.CodigoTtsr_csf = objCodigoServicoFiscalInfo.CodigoTtsr_csf
            End If

            ' The additional-INSS base, rate and deduction are direct copies. Its type column just
            ' below is null-aware.
            Me.PorcBaseCalculoINSSAdicional_csf = objCodigoServicoFiscalInfo.PorcBaseCalculoINSSAdicional_csf

            Me.PorcINSSAdicional_csf = objCodigoServicoFiscalInfo.PorcINSSAdicional_csf

            Me.DeduzirNfINSSAdicional_csf = objCodigoServicoFiscalInfo.DeduzirNfINSSAdicional_csf


            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.TipoINSSAdicional_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.TipoINSSAdicional_csf)
            Else
                Me.TipoINSSAdicional_csf = objCodigoServicoFiscalInfo.TipoINSSAdicional_csf
            End If


            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CodigoCsrf_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CodigoCsrf_csf)
            Else
                Me.CodigoCsrf_csf = objCodigoServicoFiscalInfo.CodigoCsrf_csf
            End If


            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CapISS_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CapISS_csf)
            Else
                Me.CapISS_csf = objCodigoServicoFiscalInfo.CapISS_csf
            End If


            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CapIRRF_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CapIRRF_csf)
            Else
                Me.CapIRRF_csf = objCodigoServicoFiscalInfo.CapIRRF_csf
            End If


            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CapPIS_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CapPIS_csf)
            Else
                Me.CapPIS_csf = objCodigoServicoFiscalInfo.CapPIS_csf
            End If


            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CapCOFINS_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CapCOFINS_csf)
            Else
                Me.CapCOFINS_csf = objCodigoServicoFiscalInfo.CapCOFINS_csf
            End If


            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CapCSLL_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CapCSLL_csf)
            Else
                Me.CapCSLL_csf = objCodigoServicoFiscalInfo.CapCSLL_csf
            End If


            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CapINSS_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CapINSS_csf)
            Else
                Me.CapINSS_csf = objCodigoServicoFiscalInfo.CapINSS_csf
            End If


            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CodigoTnrr_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CodigoTnrr_csf)
            Else
                Me.CodigoTnrr_csf = objCodigoServicoFiscalInfo.CodigoTnrr_csf
            End If


            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CodigoNbs_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CodigoNbs_csf)
            Else
                Me.CodigoNbs_csf = objCodigoServicoFiscalInfo.CodigoNbs_csf
            End If


            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.NumSTCBSIBS_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.NumSTCBSIBS_csf)
            Else
                Me.NumSTCBSIBS_csf = objCodigoServicoFiscalInfo.NumSTCBSIBS_csf
            End If


            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.NumClassTrib_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.NumClassTrib_csf)
            Else
                Me.NumClassTrib_csf = objCodigoServicoFiscalInfo.NumClassTrib_csf
            End If


            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.NumCimpCBS_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.NumCimpCBS_csf)
            Else
                Me.NumCimpCBS_csf = objCodigoServicoFiscalInfo.NumCimpCBS_csf
            End If


            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.NumCimpIBSUF_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.NumCimpIBSUF_csf)
            Else
                Me.NumCimpIBSUF_csf = objCodigoServicoFiscalInfo.NumCimpIBSUF_csf
            End If


            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.NumCimpIBSMun_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.NumCimpIBSMun_csf)
            Else
                Me.NumCimpIBSMun_csf = objCodigoServicoFiscalInfo.NumCimpIBSMun_csf
            End If


            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CapCBS_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CapCBS_csf)
            Else
                Me.CapCBS_csf = objCodigoServicoFiscalInfo.CapCBS_csf
            End If


            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CapIBSUF_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CapIBSUF_csf)
            Else
                Me.CapIBSUF_csf = objCodigoServicoFiscalInfo.CapIBSUF_csf
            End If


            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CapIBSMun_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CapIBSMun_csf)
            Else
                Me.CapIBSMun_csf = objCodigoServicoFiscalInfo.CapIBSMun_csf
            End If

            ' The two reduction percentages are direct copies, while the surrounding CBS/IBS
            ' columns all go through the null check.
            Me.PorcentReducaoCBS_csf = objCodigoServicoFiscalInfo.PorcentReducaoCBS_csf

            Me.PorcentReducaoIBS_csf = objCodigoServicoFiscalInfo.PorcentReducaoIBS_csf


            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CodigoTctn_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CodigoTctn_csf)
            Else
                Me.CodigoTctn_csf = objCodigoServicoFiscalInfo.CodigoTctn_csf
            End If


            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.NumSTCBSIBSReg_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.NumSTCBSIBSReg_csf)
            Else
                Me.NumSTCBSIBSReg_csf = objCodigoServicoFiscalInfo.NumSTCBSIBSReg_csf
            End If


            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.NumClassTribReg_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.NumClassTribReg_csf)
            Else
                Me.NumClassTribReg_csf = objCodigoServicoFiscalInfo.NumClassTribReg_csf
            End If


            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CodigoTiop_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.CodigoTiop_csf)
            Else
                Me.CodigoTiop_csf = objCodigoServicoFiscalInfo.CodigoTiop_csf
            End If


            ' Last column copied. If any assignment throws, the rows already assigned stay
            ' changed, because the Catch only rethrows.
            If objCodigoServicoFiscalInfo.IsColumnNull(objCodigoServicoFiscalInfo.ColumnNames.TipoOperacao_csf) Then
                Me.SetColumnNull(objCodigoServicoFiscalInfo.ColumnNames.TipoOperacao_csf)
            Else
                Me.TipoOperacao_csf = objCodigoServicoFiscalInfo.TipoOperacao_csf
            End If
        Catch ex As System.Exception
            Throw
        End Try
    End Sub


#End Region


#Region " Insert "


    ''' <summary>
    ''' Validates, lets the base class insert the record, then returns the Info object's Num_csf.
    ''' The loaded rows are not touched, so a new record appears in them only after the data is
    ''' loaded again.
    ''' </summary>
    Public Function Insert(ByVal objCodigoServicoFiscalInfo As CodigoServicoFiscalInfo) As Integer
        Try
            ValidaDados(objCodigoServicoFiscalInfo)
            MyBase.Insert(objCodigoServicoFiscalInfo)
            Return (objCodigoServicoFiscalInfo.Num_csf)

        Catch ex As System.Exception
            Throw
        End Try

    End Function


#End Region


#Region " Update "


    ''' <summary>
    ''' Validates and passes the Info object to the base update. Unlike Delete, it does not touch
    ''' the locally loaded rows.
    ''' </summary>
    Public Sub Alter(ByVal objCodigoServicoFiscalInfo As CodigoServicoFiscalInfo)
        Try
            ValidaDados(objCodigoServicoFiscalInfo)
            MyBase.Alter(objCodigoServicoFiscalInfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub


#End Region


#Region " Delete "


    ''' <summary>
    ''' Builds an Info object holding only the key and delegates to the other overload, so both
    ''' entry points follow the same base-delete and local-cleanup path.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_csf As Int32)
        Try
            ValidaDELETE(Num_csf)
            Dim objInfo As New CodigoServicoFiscalInfo
            objInfo.Num_csf = Num_csf
            Delete(objInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Deletes through the base class first. If that throws, the loaded rows are left untouched.
    ''' Only after it succeeds is the matching loaded row removed as well, so the in-memory set no
    ''' longer shows a record that was deleted.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objCodigoServicoFiscalInfo As CodigoServicoFiscalInfo)
        Dim objCodigoServicoFiscalComp As New CodigoServicoFiscal
        Try
            ValidaDELETE(objCodigoServicoFiscalInfo.Num_csf)
            MyBase.Delete(objCodigoServicoFiscalInfo)

            ' With nothing loaded there is no local row to remove, so the position save and lookup
            ' are skipped.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor and filter, so the caller's position and
                ' filter are saved here and put back after the removal.
                Me.ArmazenarPosicaoEFiltro()
                Dim objInfo As New CodigoServicoFiscalInfo 'estancia uma nova informaação                

                objInfo.Num_csf = objCodigoServicoFiscalInfo.Num_csf 'passa ovalor das colunas para apagar
                Me.FindByPrimaryKey(objInfo) 'dá um select com o objeto Info
                If Me.DefaultView.EOF = False Then 'Se o filtro do objeto exitir
                    Me.DefaultView.Delete() 'Apaga
                    ' AcceptChanges runs immediately after the local Delete, so the removal is
                    ' settled in memory and not left for a later save to send again.
                    Me.AcceptChanges()
                End If
                ' Restores the saved position and filter. This runs whether or not a matching row
                ' was found.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region

End Class
