' Moves ConfigCadObrigatorioInfo objects in and out of the entity's loaded recordset, checking
' them first. AddNew, Insert and Alter each run ValidaDados before they change anything, and it
' reports every missing required field in one ExceptionValoresInvalidos. AddNew reuses the loaded
' row with the same key or appends one, then copies all seven fields. Delete removes the record
' through the base class and also drops the matching loaded row. GetInfoData copies the current
' row back out.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ConfigCadObrigatorio
   Inherits Talledex.UAU.DAL.SqlClientEntity
   ''' <summary>
   ''' ValidaDados only delegates to ValidaDadosNotNull; the bare Throw rethrows the original
   ''' exception with its stack trace intact.
   ''' </summary>
   Private Sub ValidaDados(ByVal objConfigCadObrigatorioInfo As ConfigCadObrigatorioInfo)

      Try
         ValidaDadosNotNull(objConfigCadObrigatorioInfo)

      Catch ex As Exception

         Throw

      End Try
   End Sub
   Private Sub ValidaDELETE(ByVal Processo_Obrig As Int16, ByVal Tabela_Obrig As System.String)

   End Sub
   ''' <summary>
   ''' Missing field names build up in strCampos, each followed by a comma, so one exception lists
   ''' every gap. With Tabela_Obrig and UsrAlt_Obrig both Nothing, the text is
   ''' "Tabela_Obrig,UsrAlt_Obrig,". Processo_Obrig and Anexos_Obrig are not checked.
   ''' </summary>
   Private Sub ValidaDadosNotNull(ByVal objConfigCadObrigatorioInfo As ConfigCadObrigatorioInfo)
      Dim strCampos As String = ""
      Try

         If objConfigCadObrigatorioInfo.Tabela_Obrig Is Nothing Then strCampos &= "Tabela_Obrig,"
         If objConfigCadObrigatorioInfo.Descricao_Obrig Is Nothing Then strCampos &= "Descricao_Obrig,"
         If objConfigCadObrigatorioInfo.Extensao_Obrig Is Nothing Then strCampos &= "Extensao_Obrig,"
         If objConfigCadObrigatorioInfo.UsrAlt_Obrig Is Nothing Then strCampos &= "UsrAlt_Obrig,"
         If objConfigCadObrigatorioInfo.DataAlt_Obrig = "#12:00:00 AM#" Then strCampos &= "DataAlt_Obrig,"

         If strCampos <> "" Then
            Throw New ExceptionValoresInvalidos("", strCampos)
         End If

      Catch ex As Exception

         Throw

      End Try
   End Sub ' ValidaDados 

   Public Overloads Sub AddNew(ByVal objConfigCadObrigatorioInfo As ConfigCadObrigatorioInfo)

      Try

         ValidaDados(objConfigCadObrigatorioInfo)

         ' With no rows loaded there is nothing to search, so a row is added at once. Otherwise
         ' FindByPrimaryKey looks for the info's key, and EOF after the search means no match, so
         ' a row is appended.
         If Me.RowCount = 0 Then
            MyBase.AddNew()
         Else
            Me.FindByPrimaryKey(objConfigCadObrigatorioInfo)
            If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
               MyBase.AddNew()
            End If
         End If

         ' When a matching row was found, these assignments overwrite it in place, so AddNew acts
         ' as update-or-add on the loaded rows.
         Me.Processo_Obrig = objConfigCadObrigatorioInfo.Processo_Obrig
         Me.Tabela_Obrig = objConfigCadObrigatorioInfo.Tabela_Obrig
         Me.Descricao_Obrig = objConfigCadObrigatorioInfo.Descricao_Obrig
         Me.Extensao_Obrig = objConfigCadObrigatorioInfo.Extensao_Obrig
         Me.UsrAlt_Obrig = objConfigCadObrigatorioInfo.UsrAlt_Obrig
         Me.DataAlt_Obrig = objConfigCadObrigatorioInfo.DataAlt_Obrig
         Me.Anexos_Obrig = objConfigCadObrigatorioInfo.Anexos_Obrig

      Catch ex As Exception

         Throw

      End Try
   End Sub

   Public Overloads Sub Insert(ByVal objConfigCadObrigatorioInfo As ConfigCadObrigatorioInfo)

      Try

         ValidaDados(objConfigCadObrigatorioInfo)
         ' A validation failure leaves before the base call, so the base class never sees an info
         ' that lacks a required field.
         MyBase.Insert(objConfigCadObrigatorioInfo)

      Catch ex As Exception

         Throw

      End Try
   End Sub

   Public Overloads Sub Alter(ByVal objConfigCadObrigatorioInfo As ConfigCadObrigatorioInfo)

      Try

         ValidaDados(objConfigCadObrigatorioInfo)
         MyBase.Alter(objConfigCadObrigatorioInfo)

      Catch ex As Exception

         Throw

      End Try
   End Sub

   Overloads Sub Delete(ByVal Processo_Obrig As Int16, ByVal Tabela_Obrig As System.String)

      Try

         ValidaDELETE(Processo_Obrig, Tabela_Obrig)

         ' Only the two key fields are set on this filter info, and the info overload uses them
         ' both for the base delete and to find the loaded row.
         Dim objConfigCadObrigatorioInfoFILTRO As New ConfigCadObrigatorioInfo
         objConfigCadObrigatorioInfoFILTRO.Processo_Obrig = Processo_Obrig
         objConfigCadObrigatorioInfoFILTRO.Tabela_Obrig = Tabela_Obrig

         Me.Delete(objConfigCadObrigatorioInfoFILTRO)

      Catch ex As Exception

         Throw

      End Try
   End Sub

   Overloads Sub Delete(ByVal objConfigCadObrigatorioInfo As ConfigCadObrigatorioInfo)

      Dim objConfigCadObrigatorio As New ConfigCadObrigatorio

      Try

         ValidaDELETE(objConfigCadObrigatorioInfo.Processo_Obrig, objConfigCadObrigatorioInfo.Tabela_Obrig)

         MyBase.Delete(objConfigCadObrigatorioInfo)

         ' With rows loaded, the deleted record may still sit in the local recordset. The position
         ' and filter are saved, the row with the same key is found and removed with
         ' adAffectCurrent, and AcceptChanges commits that local removal. The saved position and
         ' filter are then restored.
         If Me.RowCount <> 0 Then

            Me.ArmazenarPosicaoEFiltro()

            Dim objConfigCadObrigatorioInfoFILTRO As New ConfigCadObrigatorioInfo
            objConfigCadObrigatorioInfoFILTRO.Processo_Obrig = objConfigCadObrigatorioInfo.Processo_Obrig
            objConfigCadObrigatorioInfoFILTRO.Tabela_Obrig = objConfigCadObrigatorioInfo.Tabela_Obrig

            Me.FindByPrimaryKey(objConfigCadObrigatorioInfoFILTRO)

            If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
               CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
               Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
            End If

            Me.RestaurarPosicaoFiltro()

         End If

      Catch ex As Exception

         Throw

      End Try
   End Sub

   ''' <summary>
   ''' Copies the current row into a new info. When the recordset is at BOF or EOF, with no
   ''' current row, the info comes back holding default values.
   ''' </summary>
   Public Function GetInfoData() As ConfigCadObrigatorioInfo

      Dim objConfigCadObrigatorioInfo As New ConfigCadObrigatorioInfo

      If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then

         objConfigCadObrigatorioInfo.Processo_Obrig = Me.Processo_Obrig
         objConfigCadObrigatorioInfo.Tabela_Obrig = Me.Tabela_Obrig
         objConfigCadObrigatorioInfo.Descricao_Obrig = Me.Descricao_Obrig
         objConfigCadObrigatorioInfo.Extensao_Obrig = Me.Extensao_Obrig
         objConfigCadObrigatorioInfo.UsrAlt_Obrig = Me.UsrAlt_Obrig
         objConfigCadObrigatorioInfo.DataAlt_Obrig = Me.DataAlt_Obrig
         objConfigCadObrigatorioInfo.Anexos_Obrig = Me.Anexos_Obrig


      End If

      Return objConfigCadObrigatorioInfo

   End Function

End Class
