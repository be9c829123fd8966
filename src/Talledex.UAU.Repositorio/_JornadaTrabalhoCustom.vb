' Adds typed operations to the partial class _JornadaTrabalho, built on a JornadaTrabalhoInfo
' object. AddNew, Insert and Alter first run ValidaDados, which calls ValidaDadosNotNull, before
' they write the info into the current recordset row or pass it to the base class. Delete by
' number wraps the key in a new info and forwards it to the info overload. That overload deletes
' through the base class, then removes the matching row from the loaded recordset while saving and
' restoring its position and filter. AddNew and GetInfoData copy nullable columns through
' IsColumnNull and SetColumnNull, so a null stays null in both directions.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public Class _JornadaTrabalho


    ''' <summary>
    ''' AddNew, Insert and Alter all validate through this method. The bare Throw rethrows without
    ''' losing the original stack trace, so the Try block adds no handling of its own.
    ''' </summary>
    Private Sub ValidaDados(objJornadaTrabalhoInfo As JornadaTrabalhoInfo)
        Try

            ValidaDadosNotNull(objJornadaTrabalhoInfo)


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Both Delete overloads call this before any deletion. Its body is empty, so it accepts every
    ''' number.
    ''' </summary>
    Private Sub ValidaDELETE(NumJorn_JorTr As Integer)

    End Sub
    ''' <summary>
    ''' Collects the names of all missing required fields first and throws once, so a caller learns
    ''' every gap at the same time. For example, if Desc_JorTr and UsrAlt_JorTr are both Nothing,
    ''' the second argument becomes "Desc_JorTr,UsrAlt_JorTr," with a trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objJornadaTrabalhoInfo As JornadaTrabalhoInfo)

        Dim strColunasDados As String = ""

        Try
            If (objJornadaTrabalhoInfo.Desc_JorTr Is Nothing) Then strColunasDados = strColunasDados + "Desc_JorTr,"
            ' DataAlt_JorTr counts as missing when it equals the value CDate returns for this
            ' time-only literal.
            If (objJornadaTrabalhoInfo.DataAlt_JorTr = CDate("#12:00:00 AM#")) Then strColunasDados = strColunasDados + "DataAlt_JorTr,"
            If (objJornadaTrabalhoInfo.UsrAlt_JorTr Is Nothing) Then strColunasDados = strColunasDados + "UsrAlt_JorTr,"

            ' An empty list means all three checked fields were present, so validation passes
            ' silently.
            If strColunasDados <> "" Then
                Throw New ExceptionValoresInvalidos("", strColunasDados)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Behaves as an upsert on the in-memory recordset. When rows are loaded, it looks up the key
    ''' and adds a row only if no match exists; otherwise it overwrites the found row in place. For
    ''' example, with RowCount = 3 and the key found, no row is added. When RowCount is 0, the
    ''' lookup is skipped and a row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(objJornadaTrabalhoInfo As JornadaTrabalhoInfo)
        Try
            ValidaDados(objJornadaTrabalhoInfo)
            ' The Integer RowCount is converted to Boolean here, so any non-zero count takes the
            ' lookup branch.
            If Me.RowCount Then
                ' FindByPrimaryKey moves the view; landing on EOF afterwards means no row has this
                ' key.
                Me.FindByPrimaryKey(objJornadaTrabalhoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' These two fields are copied directly. The nullable columns below check IsColumnNull
            ' on the source, so a null in the info becomes a database null in the row rather than
            ' a default value.
            Me.Desc_JorTr = objJornadaTrabalhoInfo.Desc_JorTr
            Me.TipoJornada_JorTr = objJornadaTrabalhoInfo.TipoJornada_JorTr
            If objJornadaTrabalhoInfo.IsColumnNull(objJornadaTrabalhoInfo.ColumnNames.DescTipoJornada_JorTr) Then
                Me.SetColumnNull(objJornadaTrabalhoInfo.ColumnNames.DescTipoJornada_JorTr) 
            Else
                Me.DescTipoJornada_JorTr = objJornadaTrabalhoInfo.DescTipoJornada_JorTr 
            End If

            If objJornadaTrabalhoInfo.IsColumnNull(objJornadaTrabalhoInfo.ColumnNames.EntraJornada_JorTr) Then
                Me.SetColumnNull(objJornadaTrabalhoInfo.ColumnNames.EntraJornada_JorTr) 
            Else
                Me.EntraJornada_JorTr = objJornadaTrabalhoInfo.EntraJornada_JorTr 
            End If

            If objJornadaTrabalhoInfo.IsColumnNull(objJornadaTrabalhoInfo.ColumnNames.SaidaJornada_JorTr) Then
                Me.SetColumnNull(objJornadaTrabalhoInfo.ColumnNames.SaidaJornada_JorTr) 
            Else
                Me.SaidaJornada_JorTr = objJornadaTrabalhoInfo.SaidaJornada_JorTr 
            End If

            If objJornadaTrabalhoInfo.IsColumnNull(objJornadaTrabalhoInfo.ColumnNames.DurJornadaHor_JorTr) Then
                Me.SetColumnNull(objJornadaTrabalhoInfo.ColumnNames.DurJornadaHor_JorTr) 
            Else
                Me.DurJornadaHor_JorTr = objJornadaTrabalhoInfo.DurJornadaHor_JorTr 
            End If

            If objJornadaTrabalhoInfo.IsColumnNull(objJornadaTrabalhoInfo.ColumnNames.VariacaoEntrada_JorTr) Then
                Me.SetColumnNull(objJornadaTrabalhoInfo.ColumnNames.VariacaoEntrada_JorTr) 
            Else
                Me.VariacaoEntrada_JorTr = objJornadaTrabalhoInfo.VariacaoEntrada_JorTr 
            End If

            If objJornadaTrabalhoInfo.IsColumnNull(objJornadaTrabalhoInfo.ColumnNames.VariacaoSaida_JorTr) Then
                Me.SetColumnNull(objJornadaTrabalhoInfo.ColumnNames.VariacaoSaida_JorTr) 
            Else
                Me.VariacaoSaida_JorTr = objJornadaTrabalhoInfo.VariacaoSaida_JorTr 
            End If

            If objJornadaTrabalhoInfo.IsColumnNull(objJornadaTrabalhoInfo.ColumnNames.DurJornadaMin_JorTr) Then
                Me.SetColumnNull(objJornadaTrabalhoInfo.ColumnNames.DurJornadaMin_JorTr) 
            Else
                Me.DurJornadaMin_JorTr = objJornadaTrabalhoInfo.DurJornadaMin_JorTr 
            End If

            If objJornadaTrabalhoInfo.IsColumnNull(objJornadaTrabalhoInfo.ColumnNames.TipoIntervalo_JorTr) Then
                Me.SetColumnNull(objJornadaTrabalhoInfo.ColumnNames.TipoIntervalo_JorTr) 
            Else
                Me.TipoIntervalo_JorTr = objJornadaTrabalhoInfo.TipoIntervalo_JorTr 
            End If

            If objJornadaTrabalhoInfo.IsColumnNull(objJornadaTrabalhoInfo.ColumnNames.InicioIntervalo_JorTr) Then
                Me.SetColumnNull(objJornadaTrabalhoInfo.ColumnNames.InicioIntervalo_JorTr) 
            Else
                Me.InicioIntervalo_JorTr = objJornadaTrabalhoInfo.InicioIntervalo_JorTr 
            End If

            If objJornadaTrabalhoInfo.IsColumnNull(objJornadaTrabalhoInfo.ColumnNames.TerminoIntervalo_JorTr) Then
                Me.SetColumnNull(objJornadaTrabalhoInfo.ColumnNames.TerminoIntervalo_JorTr) 
            Else
                Me.TerminoIntervalo_JorTr = objJornadaTrabalhoInfo.TerminoIntervalo_JorTr 
            End If

            If objJornadaTrabalhoInfo.IsColumnNull(objJornadaTrabalhoInfo.ColumnNames.DurIntervaloHor_JorTr) Then
                Me.SetColumnNull(objJornadaTrabalhoInfo.ColumnNames.DurIntervaloHor_JorTr) 
            Else
                Me.DurIntervaloHor_JorTr = objJornadaTrabalhoInfo.DurIntervaloHor_JorTr 
            End If

            If objJornadaTrabalhoInfo.IsColumnNull(objJornadaTrabalhoInfo.ColumnNames.DurIntervaloMin_JorTr) Then
                Me.SetColumnNull(objJornadaTrabalhoInfo.ColumnNames.DurIntervaloMin_JorTr) 
            Else
                Me.DurIntervaloMin_JorTr = objJornadaTrabalhoInfo.DurIntervaloMin_JorTr 
            End If

            ' DataAlt_JorTr and UsrAlt_JorTr have already passed the not-null check.
            ' PerHorFlexivel_JorTr is copied without any null test.
            Me.DataAlt_JorTr = objJornadaTrabalhoInfo.DataAlt_JorTr 

            Me.UsrAlt_JorTr = objJornadaTrabalhoInfo.UsrAlt_JorTr 

            Me.PerHorFlexivel_JorTr = objJornadaTrabalhoInfo.PerHorFlexivel_JorTr 

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the info's NumJorn_JorTr as it stands after the base insert has run on that same
    ''' object.
    ''' </summary>
    Public Overloads Function Insert(objJornadaTrabalhoInfo As JornadaTrabalhoInfo) As Integer
        Try
            ValidaDados(objJornadaTrabalhoInfo)

            MyBase.Insert(DirectCast(objJornadaTrabalhoInfo, Info))
            Return objJornadaTrabalhoInfo.NumJorn_JorTr
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Applies the same three required-field checks as Insert before the base class performs the
    ''' update.
    ''' </summary>
    Public Overloads Sub Alter(objJornadaTrabalhoInfo As JornadaTrabalhoInfo)
        Try
            ValidaDados(objJornadaTrabalhoInfo)
            MyBase.Alter(DirectCast(objJornadaTrabalhoInfo, Info))

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info that carries only the key, so ValidaDados and its required-field checks are
    ''' not applied on this path.
    ''' </summary>
    Public Overloads Sub Delete(NumJorn_JorTr As Integer)
        Try
            ValidaDELETE(NumJorn_JorTr)
            Dim objJornadaTrabalhoInfo As New JornadaTrabalhoInfo
            objJornadaTrabalhoInfo.NumJorn_JorTr = NumJorn_JorTr

            ' The argument is a JornadaTrabalhoInfo, so this call resolves to the info overload
            ' below, not to this method again.
            Me.Delete(objJornadaTrabalhoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(objJornadaTrabalhoInfo As JornadaTrabalhoInfo)
        Dim objJornadaTrabalho As JornadaTrabalho = New JornadaTrabalho
        Try
            ValidaDELETE(objJornadaTrabalhoInfo.NumJorn_JorTr)
            ' The base delete runs first, and the loaded recordset is synchronised afterwards. If
            ' the base call throws, the local row is left untouched.
            MyBase.Delete(DirectCast(objJornadaTrabalhoInfo, Info))

            ' The local sync step runs only when rows are loaded.
            If Me.RowCount Then
                ' Armazena a condição atual do filtro e posiciona no registro a ser excluído
                Me.ArmazenarPosicaoEFiltro()
                ' A separate info holding only the key is used for the lookup, so none of the
                ' caller's other fields take part in the search.
                Dim objJornadaTrabalhoPK As JornadaTrabalhoInfo = New JornadaTrabalhoInfo
                objJornadaTrabalhoPK.NumJorn_JorTr = objJornadaTrabalhoInfo.NumJorn_JorTr
                Me.FindByPrimaryKey(objJornadaTrabalhoPK)
                If Not Me.DefaultView.EOF Then
                    ' Removes only the current row and then accepts that change, so the local
                    ' recordset no longer holds the deleted record.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Restaura a situação original (posição e filtro) do pai
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Performs the reverse of AddNew, reading the current row into a new info object. Nullable
    ''' columns that are null in the row are skipped and keep whatever default the new info has.
    ''' </summary>
    Public Function GetInfoData() As JornadaTrabalhoInfo
        Dim objJornadaTrabalhoInfo As JornadaTrabalhoInfo = New JornadaTrabalhoInfo
        ' This is true only when there is a current row, that is, when the view is at neither BOF
        ' nor EOF. With no current row, a blank info is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' The key is read here, unlike in AddNew, so the returned info can be passed straight
            ' to Alter or Delete.
            objJornadaTrabalhoInfo.NumJorn_JorTr = Me.NumJorn_JorTr

            objJornadaTrabalhoInfo.Desc_JorTr = Me.Desc_JorTr

            objJornadaTrabalhoInfo.TipoJornada_JorTr = Me.TipoJornada_JorTr

            If Not Me.IsColumnNull(ColumnNames.DescTipoJornada_JorTr) Then
                objJornadaTrabalhoInfo.DescTipoJornada_JorTr = Me.DescTipoJornada_JorTr 
            End If

            If Not Me.IsColumnNull(ColumnNames.EntraJornada_JorTr) Then
                objJornadaTrabalhoInfo.EntraJornada_JorTr = Me.EntraJornada_JorTr 
            End If

            If Not Me.IsColumnNull(ColumnNames.SaidaJornada_JorTr) Then
                objJornadaTrabalhoInfo.SaidaJornada_JorTr = Me.SaidaJornada_JorTr 
            End If

            If Not Me.IsColumnNull(ColumnNames.DurJornadaHor_JorTr) Then
                objJornadaTrabalhoInfo.DurJornadaHor_JorTr = Me.DurJornadaHor_JorTr 
            End If

            If Not Me.IsColumnNull(ColumnNames.VariacaoEntrada_JorTr) Then
                objJornadaTrabalhoInfo.VariacaoEntrada_JorTr = Me.VariacaoEntrada_JorTr 
            End If

            If Not Me.IsColumnNull(ColumnNames.VariacaoSaida_JorTr) Then
                objJornadaTrabalhoInfo.VariacaoSaida_JorTr = Me.VariacaoSaida_JorTr 
            End If

            If Not Me.IsColumnNull(ColumnNames.DurJornadaMin_JorTr) Then
                objJornadaTrabalhoInfo.DurJornadaMin_JorTr = Me.DurJornadaMin_JorTr 
            End If

            If Not Me.IsColumnNull(ColumnNames.TipoIntervalo_JorTr) Then
                objJornadaTrabalhoInfo.TipoIntervalo_JorTr = Me.TipoIntervalo_JorTr 
            End If

            If Not Me.IsColumnNull(ColumnNames.InicioIntervalo_JorTr) Then
                objJornadaTrabalhoInfo.InicioIntervalo_JorTr = Me.InicioIntervalo_JorTr 
            End If

            If Not Me.IsColumnNull(ColumnNames.TerminoIntervalo_JorTr) Then
                objJornadaTrabalhoInfo.TerminoIntervalo_JorTr = Me.TerminoIntervalo_JorTr 
            End If

            If Not Me.IsColumnNull(ColumnNames.DurIntervaloHor_JorTr) Then
                objJornadaTrabalhoInfo.DurIntervaloHor_JorTr = Me.DurIntervaloHor_JorTr 
            End If

            If Not Me.IsColumnNull(ColumnNames.DurIntervaloMin_JorTr) Then
                objJornadaTrabalhoInfo.DurIntervaloMin_JorTr = Me.DurIntervaloMin_JorTr 
            End If

            objJornadaTrabalhoInfo.DataAlt_JorTr = Me.DataAlt_JorTr 

            objJornadaTrabalhoInfo.UsrAlt_JorTr = Me.UsrAlt_JorTr 

            objJornadaTrabalhoInfo.PerHorFlexivel_JorTr = Me.PerHorFlexivel_JorTr 

        End If

		' Returns either a filled info or a blank one. A caller cannot tell an empty position
		' apart from a row whose fields are defaults, except by checking the view itself.
		Return objJornadaTrabalhoInfo
    End Function

End Class
