' Validates RendimentosExternosREINFInfo values and copies them into and out of the entity's
' current row, and gives insert, alter and delete entry points that validate before handing the
' Info to the base entity. AddNew, Insert and Alter all pass through ValidaDados first, which
' throws ExceptionValoresInvalidos naming every missing required field at once. Delete by key
' builds an Info holding only NumRend_ree and reuses the Info overload. That overload deletes
' through the base class and then removes the same row from the rows already loaded in memory.
' GetInfoData goes the other way and copies the current row into a new Info.
Imports UAUADODB
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.Messages

Partial Public Class _RendimentosExternosREINF


#Region "Métodos Privados"
    ''' <summary>
    ''' Single validation entry shared by AddNew, Insert and Alter; it delegates to the not-null
    ''' check, and the bare Throw in the catch rethrows with the original stack trace intact.
    ''' </summary>
    Private Sub ValidaDados(objRendimentosExternosREINFInfo As RendimentosExternosREINFInfo)
        Try
            'Valida NotNull
            ValidaDadosNotNull(objRendimentosExternosREINFInfo)            

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumRend_ree As Int32)
      
    End Sub

    ''' <summary>
    ''' Collects the name of every missing field into one list instead of stopping at the first, so
    ''' the caller sees all problems in one exception. Only the string fields and the three dates
    ''' are checked; Empresa_ree, TpInscEstab_ree, ValorRendBruto_ree and NumRend_ree are value
    ''' types and pass even when zero.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objRendimentosExternosREINFInfo As RendimentosExternosREINFInfo)
        Dim sMessage As String = ""
        Try
            ' A date equal to the time-only midnight value parsed by CDate counts as not filled
            ' in; DataFG_ree and DataCad_ree use the same test.
            If (objRendimentosExternosREINFInfo.PeriodoApur_ree = CDate("#12:00:00 AM#")) Then
                sMessage += "PeriodoApur_ree,"
            End If
            If (objRendimentosExternosREINFInfo.NrInscEstab_ree Is Nothing) Then
                sMessage += "NrInscEstab_ree,"
            End If
            If (objRendimentosExternosREINFInfo.Beneficiario_ree Is Nothing) Then
                sMessage += "Beneficiario_ree,"
            End If
            If (objRendimentosExternosREINFInfo.NatRend_ree Is Nothing) Then
                sMessage += "NatRend_ree,"
            End If
            If (objRendimentosExternosREINFInfo.DataFG_ree = CDate("#12:00:00 AM#")) Then
                sMessage += "DataFG_ree,"
            End If
            If (objRendimentosExternosREINFInfo.XMLEvento_ree Is Nothing) Then
                sMessage += "XMLEvento_ree,"
            End If
            If (objRendimentosExternosREINFInfo.IdRegistro_ree Is Nothing) Then
                sMessage += "IdRegistro_ree,"
            End If
            If (objRendimentosExternosREINFInfo.UsrCad_ree Is Nothing) Then
                sMessage += "UsrCad_ree,"
            End If
            If (objRendimentosExternosREINFInfo.DataCad_ree = CDate("#12:00:00 AM#")) Then
                sMessage += "DataCad_ree,"
            End If
            ' For example, an Info missing only PeriodoApur_ree and NatRend_ree reaches here with
            ' sMessage "PeriodoApur_ree,NatRend_ree,", trailing comma included, and that string
            ' becomes the exception's second argument.
            If (sMessage <> "") Then
                Throw New ExceptionValoresInvalidos("", sMessage)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Métodos Públicos"

    ''' <summary>
    ''' Fills a row of this entity from the Info without issuing SQL; validation runs first, so an
    ''' invalid Info leaves the loaded rows untouched.
    ''' </summary>
    Public Overloads Sub AddNew(objRendimentosExternosREINFInfo As RendimentosExternosREINFInfo)
        Try
			
			ValidaDados(objRendimentosExternosREINFInfo)		

            ' With rows already loaded, a row with the same primary key is looked up first, and a
            ' new row is added only when that lookup ends at EOF; otherwise the assignments below
            ' write into the row the cursor is left on. With no rows there is nothing to search,
            ' so a row is always added.
            If (Me.RowCount <> 0) Then

                MyBase.FindByPrimaryKey(objRendimentosExternosREINFInfo)

                If (Me.DefaultView.EOF) Then

                    MyBase.AddNew()

                End If

            Else

                MyBase.AddNew()

            End If

			
			' NumRend_ree is not copied; the Info's value is used only for the key lookup above.
			Empresa_ree = objRendimentosExternosREINFInfo.Empresa_ree
			
			
			PeriodoApur_ree = objRendimentosExternosREINFInfo.PeriodoApur_ree
			
			
			TpInscEstab_ree = objRendimentosExternosREINFInfo.TpInscEstab_ree
			
			
			NrInscEstab_ree = objRendimentosExternosREINFInfo.NrInscEstab_ree
			
			
			Beneficiario_ree = objRendimentosExternosREINFInfo.Beneficiario_ree
			
			
			NatRend_ree = objRendimentosExternosREINFInfo.NatRend_ree
			
			
			DataFG_ree = objRendimentosExternosREINFInfo.DataFG_ree
			
			
			ValorRendBruto_ree = objRendimentosExternosREINFInfo.ValorRendBruto_ree
			
			
			XMLEvento_ree = objRendimentosExternosREINFInfo.XMLEvento_ree
			
			
			IdRegistro_ree = objRendimentosExternosREINFInfo.IdRegistro_ree
			
			
			UsrCad_ree = objRendimentosExternosREINFInfo.UsrCad_ree
			
			
			DataCad_ree = objRendimentosExternosREINFInfo.DataCad_ree
			
			
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Insere um Rendimentos Externos REINF a partir de uma Info passada por parametro.
    ''' </summary>
    ''' <param name="objRendimentosExternosREINFInfo">Indica qual Rendimentos Externos REINF será inserido.</param>
    Public Function Insert(objRendimentosExternosREINFInfo As RendimentosExternosREINFInfo) As Integer
        Try
			
			' Validation precedes the base call, so nothing is sent when a required field is
			' missing.
			ValidaDados(objRendimentosExternosREINFInfo)					

            MyBase.Insert(objRendimentosExternosREINFInfo)

            ' The returned number is whatever NumRend_ree the Info holds once the base insert has
            ' returned.
            Return objRendimentosExternosREINFInfo.NumRend_ree

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub Alter(objRendimentosExternosREINFInfo As RendimentosExternosREINFInfo)
        Try
			
			' Same validate-then-delegate order as Insert, so updates must meet the same required
			' fields.
			ValidaDados(objRendimentosExternosREINFInfo)
			
            MyBase.Alter(objRendimentosExternosREINFInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub
	 
	Public Overloads Sub Delete(NumRend_ree As Int32)
        Try
            
			ValidaDELETE(NumRend_ree)
	      
			' Only the key is set, which is the one value the Info overload of Delete reads itself
			' before calling the base.
			Dim objRendimentosExternosREINF = New RendimentosExternosREINFInfo()
            objRendimentosExternosREINF.NumRend_ree = NumRend_ree
            Delete(objRendimentosExternosREINF)
							 
   
        Catch ex As Exception
            Throw
        End Try
    End Sub
		
    ''' <summary>
    ''' Deleta um Rendimentos Externos REINF baseando se na Info passada por parametro.
    ''' </summary>
	''' <param name="objRendimentosExternosREINFInfo">Indica qual Rendimentos Externos REINF  será deletado.</param>
    Public Overloads Sub Delete(objRendimentosExternosREINFInfo As RendimentosExternosREINFInfo)
        Dim objRendimentosExternosREINF = New RendimentosExternosREINF()
        Try

            ValidaDELETE(objRendimentosExternosREINFInfo.NumRend_ree)

            ' The base delete runs first; the in-memory cleanup below runs only if it returns
            ' without throwing.
            MyBase.Delete(objRendimentosExternosREINFInfo)
			
            ' When rows are loaded, the row with the deleted key is also taken out of them so the
            ' loaded data matches the table. The position and filter are saved first and restored
            ' afterwards because the key lookup moves the cursor.
            If (Me.RowCount <> 0) Then

                'Armazena a condição do FIND.
                Me.ArmazenarPosicaoEFiltro()

                'Deleta o Cursor corrente.

                Dim objRendimentosExternosREINFInfoDEL = New RendimentosExternosREINFInfo()

                objRendimentosExternosREINFInfoDEL.NumRend_ree = objRendimentosExternosREINFInfo.NumRend_ree
                MyBase.FindByPrimaryKey(objRendimentosExternosREINFInfoDEL)

                ' If the key is not among the loaded rows, nothing is removed and only the saved
                ' position and filter are restored.
                If (Me.DefaultView.EOF = False) Then

                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Both the removal and its acceptance are limited to the current record,
                    ' leaving every other loaded row as it was.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

                End If

                'Restaura a condição do FIND.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region
#Region "GetInfoData"

    ''' <summary>
    ''' Builds a detached Info snapshot of the current row, the reverse of AddNew's copy; unlike
    ''' AddNew it also carries NumRend_ree.
    ''' </summary>
    Public Function GetInfoData() As RendimentosExternosREINFInfo

        Dim objRendimentosExternosREINFInfo As New RendimentosExternosREINFInfo()

        ' Fields are copied only when the view is at neither EOF nor BOF. Otherwise a blank Info
        ' is returned.
        If ((Me.DefaultView.EOF = False) _
            AndAlso (Me.DefaultView.BOF <> True)) Then

            objRendimentosExternosREINFInfo.NumRend_ree = Me.NumRend_ree

            objRendimentosExternosREINFInfo.Empresa_ree = Me.Empresa_ree

            objRendimentosExternosREINFInfo.PeriodoApur_ree = Me.PeriodoApur_ree

            objRendimentosExternosREINFInfo.TpInscEstab_ree = Me.TpInscEstab_ree

            objRendimentosExternosREINFInfo.NrInscEstab_ree = Me.NrInscEstab_ree

            objRendimentosExternosREINFInfo.Beneficiario_ree = Me.Beneficiario_ree

            objRendimentosExternosREINFInfo.NatRend_ree = Me.NatRend_ree

            objRendimentosExternosREINFInfo.DataFG_ree = Me.DataFG_ree

            objRendimentosExternosREINFInfo.ValorRendBruto_ree = Me.ValorRendBruto_ree

            objRendimentosExternosREINFInfo.XMLEvento_ree = Me.XMLEvento_ree

            objRendimentosExternosREINFInfo.IdRegistro_ree = Me.IdRegistro_ree

            objRendimentosExternosREINFInfo.UsrCad_ree = Me.UsrCad_ree

            objRendimentosExternosREINFInfo.DataCad_ree = Me.DataCad_ree

        End If
        Return objRendimentosExternosREINFInfo
    End Function

#End Region
End Class
