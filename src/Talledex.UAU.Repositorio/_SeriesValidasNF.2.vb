' Keeps the in-memory rows of SeriesValidasNF and the stored table in step for COM callers.
' Insert, Alter and AddNew first validate an info object through ValidaDados. Insert and Alter
' then hand the object to the base entity, while AddNew copies it field by field into the current
' row. Delete removes the row by Serie_sv through the base class and, when rows are loaded, also
' drops the matching loaded row, saving and restoring the position and filter around that step.
' GetInfoData goes the other way and copies the current row into a new info object.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public Class _SeriesValidasNF

    ''' <summary>
    ''' AddNew, Insert and Alter all validate through this one method, and the required-field check
    ''' runs inside it, so a rule added here reaches all three.
    ''' </summary>
    Private Sub ValidaDados(ByVal objSeriesValidasNFInfo As SeriesValidasNFInfo)
        Try
            ValidaDadosNotNull(objSeriesValidasNFInfo)

        Catch ex As Exception
            ' Throw with no operand rethrows the caught exception with its original stack trace,
            ' so callers see the failure as raised where it happened.
            Throw
            ' -- UAU_STD03 --
        End Try
    End Sub
    ''' <summary>
    ''' Receives only the key and performs no checks, so both Delete overloads go on to the base
    ''' delete for any key value.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Serie_sv As String)
        ' -- UAU_STD04 --
    End Sub
    ''' <summary>
    ''' Collects every missing required field before failing, so a single exception names all of
    ''' them.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objSeriesValidasNFInfo As SeriesValidasNFInfo)
        ' This is a list of failing column names, each followed by a comma. For example, with
        ' Serie_sv Nothing and DataCad_sv never set it becomes "Serie_sv,DataCad_sv,".
        Dim parcErr As String = ""
        Try
            ' Only Nothing counts as missing; an empty string passes this check.
            If objSeriesValidasNFInfo.Serie_sv Is Nothing Then
                parcErr = parcErr + "Serie_sv,"
            End If
            ' #12:00:00 AM# is the zero DateTime, midnight on 1 January of year 1, which is the
            ' value a DateTime holds when never assigned. An unset date therefore fails here.
            If objSeriesValidasNFInfo.DataCad_sv = #12:00:00 AM# Then
                parcErr = parcErr + "DataCad_sv,"
            End If

            '-- VALIDACAO DE CAMPOS PREENCHIDOS --
            If parcErr <> "" Then
                ' The comma list goes in as the second argument; the first argument is an empty
                ' string.
                Throw New ExceptionValoresInvalidos("", parcErr)
            End If

            ' -- UAU_STD03 --
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '-- UAU_STDFNC --

    '--------------------------------------------------------------------------
    '                          METODOS UAU_STDCOM                             
    ' Ate a presente data os metodos descritos abaixo nao podem ser alterados 
    '                        em razao da interacao COM                        
    '--------------------------------------------------------------------------

    '-- UAU_COM01 --
    Public Overloads Sub AddNew(ByVal objSeriesValidasNFInfo As SeriesValidasNFInfo)
        Try
            ValidaDados(objSeriesValidasNFInfo)

            ' With no loaded rows there is nothing to look up, so a new row is added directly.
            If Me.RowCount = 0 Then
                MyBase.AddNew()
            Else
                ' Looks up the loaded rows by Serie_sv. A match stays current, so the assignments
                ' below overwrite that row instead of adding a second row with the same key.
                Me.FindByPrimaryKey(objSeriesValidasNFInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            End If

            Me.Serie_sv = objSeriesValidasNFInfo.Serie_sv
            ' Nullable columns are set to null when the source column is null, so a null never
            ' becomes a default number or empty text. Serie_sv, AtInat_sv, UsoPara_sv and
            ' DataCad_sv are copied as they are.
            If objSeriesValidasNFInfo.IsColumnNull(objSeriesValidasNFInfo.ColumnNames.Icms_sv) Then
                Me.SetColumnNull(objSeriesValidasNFInfo.ColumnNames.Icms_sv)
            Else
                Me.Icms_sv = objSeriesValidasNFInfo.Icms_sv
            End If
            Me.AtInat_sv = objSeriesValidasNFInfo.AtInat_sv
            Me.UsoPara_sv = objSeriesValidasNFInfo.UsoPara_sv
            If objSeriesValidasNFInfo.IsColumnNull(objSeriesValidasNFInfo.ColumnNames.NumMnf_sv) Then
                Me.SetColumnNull(objSeriesValidasNFInfo.ColumnNames.NumMnf_sv)
            Else
                Me.NumMnf_sv = objSeriesValidasNFInfo.NumMnf_sv
            End If
            If objSeriesValidasNFInfo.IsColumnNull(objSeriesValidasNFInfo.ColumnNames.SubSerie_sv) Then
                Me.SetColumnNull(objSeriesValidasNFInfo.ColumnNames.SubSerie_sv)
            Else
                Me.SubSerie_sv = objSeriesValidasNFInfo.SubSerie_sv
            End If
            Me.DataCad_sv = objSeriesValidasNFInfo.DataCad_sv
            If objSeriesValidasNFInfo.IsColumnNull(objSeriesValidasNFInfo.ColumnNames.UsrCad_sv) Then
                Me.SetColumnNull(objSeriesValidasNFInfo.ColumnNames.UsrCad_sv)
            Else
                Me.UsrCad_sv = objSeriesValidasNFInfo.UsrCad_sv
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    '-- UAU_COM01-5 --
    Public Overloads Sub Insert(ByVal objSeriesValidasNFInfo As SeriesValidasNFInfo)
        Try
            ValidaDados(objSeriesValidasNFInfo)

            ' The info object reaches the base insert only after validation has passed.
            MyBase.Insert(objSeriesValidasNFInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    '-- UAU_COM02 --
    Public Overloads Sub Alter(ByVal objSeriesValidasNFInfo As SeriesValidasNFInfo)
        Try
            ValidaDados(objSeriesValidasNFInfo)

            MyBase.Alter(objSeriesValidasNFInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    '-- UAU_COM03 --
    Public Overloads Sub Delete(ByVal Serie_sv As String)
        Try
            ValidaDELETE(Serie_sv)

            ' The info object carries only the key, which is all the other overload reads.
            Dim objSeriesValidasNFInfo As New SeriesValidasNFInfo

            objSeriesValidasNFInfo.Serie_sv = Serie_sv

            Delete(objSeriesValidasNFInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    '-- UAU_COM03-5 --
    Public Overloads Sub Delete(ByVal objSeriesValidasNFInfo As SeriesValidasNFInfo)
        Dim obj As New SeriesValidasNF
        Try
            ' -- TRATAMENTO DELETE
            ValidaDELETE(objSeriesValidasNFInfo.Serie_sv)

            ' The base delete runs first; the block below only updates the loaded rows.
            MyBase.Delete(objSeriesValidasNFInfo)

            If Me.RowCount <> 0 Then

                '--------------------------------------------------------
                '                     PARTE DA TRIGGER  
                '--------------------------------------------------------
                ' Armazenar datasource e filter, reposicionar filtro
                ' e datasource, deletar linha, fazer posicionamento
                ' e restaurar filtro e datasource
                '--------------------------------------------------------

                Me.ArmazenarPosicaoEFiltro()

                ' The lookup moves the cursor and works under the current filter, which is why the
                ' position and filter are saved before it and restored after it.
                Dim objInfo As New SeriesValidasNFInfo
                objInfo.Serie_sv = objSeriesValidasNFInfo.Serie_sv
                Me.FindByPrimaryKey(objInfo)

                If Not Me.DefaultView.EOF Then
                    ' Deleting and accepting only the current row leaves the other loaded rows and
                    ' their unsaved edits as they were.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()

                '--------------------------------------------------------
                '             FIM DA PARTE DA TRIGGER  
                '--------------------------------------------------------

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    '-- UAU_COM06 --
    Public Function GetInfoData() As SeriesValidasNFInfo

        Dim obj As SeriesValidasNFInfo = New SeriesValidasNFInfo()

        ' With no current row, where EOF or BOF is set, it returns an info object with no
        ' fields copied.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            obj.Serie_sv = Me.Serie_sv
            ' Null columns are skipped, so the info object keeps its own value for those fields.
            If Not Me.IsColumnNull("Icms_sv") Then
                obj.Icms_sv = Me.Icms_sv
            End If
            obj.AtInat_sv = Me.AtInat_sv
            obj.UsoPara_sv = Me.UsoPara_sv
            If Not Me.IsColumnNull("NumMnf_sv") Then
                obj.NumMnf_sv = Me.NumMnf_sv
            End If
            If Not Me.IsColumnNull("SubSerie_sv") Then
                obj.SubSerie_sv = Me.SubSerie_sv
            End If
            obj.DataCad_sv = Me.DataCad_sv
            If Not Me.IsColumnNull("UsrCad_sv") Then
                obj.UsrCad_sv = Me.UsrCad_sv
            End If
        End If

        ' Assigning to the function name sets the return value.
        GetInfoData = obj

    End Function

End Class
