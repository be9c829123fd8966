' Validates ConfigEnvioAutoIRPFObra rows taken from a ConfigEnvioAutoIRPFObraInfo object and
' writes them through the entity base. AddNew, Insert and Alter first run ValidaDados, which
' throws when a required field is missing. Delete builds or takes an Info that carries the key
' Empresa_ceaio, Num_ceaio and Obra_ceaio, deletes through the base, and then drops the matching
' row from the loaded view. GetInfoData works the other way and copies the current row into a new
' Info. Each Try block rethrows with a bare Throw, so callers get the original exception and its
' stack trace.
Imports System
Imports System.Data.SqlClient

Imports UAUADODB

Partial Public Class _ConfigEnvioAutoIRPFObra

    Private Sub ValidaDados(ByVal objConfigEnvioAutoIRPFObraInfo As ConfigEnvioAutoIRPFObraInfo)
	
        Try
            
            ValidaDadosNotNull(objConfigEnvioAutoIRPFObraInfo)
    		
        Catch ex As Exception
            Throw
        End Try
        
    End Sub

    Private Sub ValidaDELETE(Empresa_ceaio As Int16, Num_ceaio As Int32, Obra_ceaio As String)


    End Sub

    ''' <summary>
    ''' Collects the name of every missing required field, each followed by a comma, and throws once
    ''' with the whole list. With Obra_ceaio and UsrCad_ceaio both Nothing, the text passed to
    ''' ExceptionValoresInvalidos is "Obra_ceaio,UsrCad_ceaio,". DataCad_ceaio counts as missing
    ''' when it equals the midnight value produced by CDate.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objConfigEnvioAutoIRPFObraInfo As ConfigEnvioAutoIRPFObraInfo)

        Dim strErro As String = ""

        Try

            If objConfigEnvioAutoIRPFObraInfo.Obra_ceaio Is Nothing Then
                strErro = strErro & "Obra_ceaio,"
            End If

            If objConfigEnvioAutoIRPFObraInfo.UsrCad_ceaio Is Nothing Then
                strErro = strErro & "UsrCad_ceaio,"
            End If

            If objConfigEnvioAutoIRPFObraInfo.DataCad_ceaio = CDate("#12:00:00 AM#") Then
                strErro = strErro & "DataCad_ceaio,"
            End If


            If strErro <> "" Then
                Throw New ExceptionValoresInvalidos("", strErro)
            End If


        Catch ex As Exception
            Throw
        End Try


    End Sub

	''' --- AddNew ---
    Public Overloads Sub AddNew(ByVal objConfigEnvioAutoIRPFObraInfo As ConfigEnvioAutoIRPFObraInfo)
        Try

            ValidaDados(objConfigEnvioAutoIRPFObraInfo)

            ' With rows loaded, the key is searched first. If it is found, the cursor stays on
            ' that row and the assignments below overwrite it. A new row is added only when the
            ' search ends at EOF. An empty set always gets a new row.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objConfigEnvioAutoIRPFObraInfo)

                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()

            End If

            Obra_ceaio = objConfigEnvioAutoIRPFObraInfo.Obra_ceaio
            Empresa_ceaio = objConfigEnvioAutoIRPFObraInfo.Empresa_ceaio
            Num_ceaio = objConfigEnvioAutoIRPFObraInfo.Num_ceaio
            UsrCad_ceaio = objConfigEnvioAutoIRPFObraInfo.UsrCad_ceaio
            DataCad_ceaio = objConfigEnvioAutoIRPFObraInfo.DataCad_ceaio

            ' A NULL UltimoAnoEnviado_ceaio in the Info is written as a column NULL instead of
            ' being read through the typed property.
            If objConfigEnvioAutoIRPFObraInfo.IsColumnNull(objConfigEnvioAutoIRPFObraInfo.ColumnNames().UltimoAnoEnviado_ceaio) Then
                MyBase.SetColumnNull(objConfigEnvioAutoIRPFObraInfo.ColumnNames().UltimoAnoEnviado_ceaio)
            Else
                UltimoAnoEnviado_ceaio = objConfigEnvioAutoIRPFObraInfo.UltimoAnoEnviado_ceaio
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert, so a missing required field throws
    ''' ExceptionValoresInvalidos and nothing reaches the base.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objConfigEnvioAutoIRPFObraInfo As ConfigEnvioAutoIRPFObraInfo)

        Try

            ValidaDados(objConfigEnvioAutoIRPFObraInfo)

            MyBase.Insert(objConfigEnvioAutoIRPFObraInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub


    Public Overloads Sub Alter(ByVal objConfigEnvioAutoIRPFObraInfo As ConfigEnvioAutoIRPFObraInfo)

        Try

            ValidaDados(objConfigEnvioAutoIRPFObraInfo)

            MyBase.Alter(objConfigEnvioAutoIRPFObraInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Overloads Sub Delete(Empresa_ceaio As Int16, Num_ceaio As Int32, Obra_ceaio As String)
        Try

            ValidaDELETE(Empresa_ceaio, Num_ceaio, Obra_ceaio)
    		
            ' Only the three key fields are set, because the Info overload below uses only those.
            Dim Info As New ConfigEnvioAutoIRPFObraInfo()

            Info.Obra_ceaio = Obra_ceaio
            Info.Empresa_ceaio = Empresa_ceaio
            Info.Num_ceaio = Num_ceaio
            Me.Delete(Info)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(ByVal objConfigEnvioAutoIRPFObraInfo As ConfigEnvioAutoIRPFObraInfo)

        Dim Obj As New ConfigEnvioAutoIRPFObra

        Try

            ValidaDELETE(objConfigEnvioAutoIRPFObraInfo.Empresa_ceaio, objConfigEnvioAutoIRPFObraInfo.Num_ceaio, objConfigEnvioAutoIRPFObraInfo.Obra_ceaio)

            MyBase.Delete(objConfigEnvioAutoIRPFObraInfo)

            ' After the base delete, the same row is also removed from the loaded set when it is
            ' present there, so the view stops showing it.
            If MyBase.RowCount <> 0 Then

                ' Position and filter are saved before the search because FindByPrimaryKey moves
                ' the cursor. RestaurarPosicaoFiltro puts them back afterwards.
                MyBase.ArmazenarPosicaoEFiltro()

                Dim InfoTemp As New ConfigEnvioAutoIRPFObraInfo()

                InfoTemp.Obra_ceaio = objConfigEnvioAutoIRPFObraInfo.Obra_ceaio
                InfoTemp.Empresa_ceaio = objConfigEnvioAutoIRPFObraInfo.Empresa_ceaio
                InfoTemp.Num_ceaio = objConfigEnvioAutoIRPFObraInfo.Num_ceaio
                MyBase.FindByPrimaryKey(InfoTemp)

                If Not Me.DefaultView.EOF Then
                    ' Both calls are limited to the current row, the one FindByPrimaryKey just
                    ' located.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' --- RescueInfoData ---
    Public Function GetInfoData() As ConfigEnvioAutoIRPFObraInfo

        Dim objConfigEnvioAutoIRPFObraInfo As New ConfigEnvioAutoIRPFObraInfo

        ' With no current row (BOF or EOF) a new Info with no fields set is returned.
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then

            objConfigEnvioAutoIRPFObraInfo.Obra_ceaio = Obra_ceaio
            objConfigEnvioAutoIRPFObraInfo.Empresa_ceaio = Empresa_ceaio
            objConfigEnvioAutoIRPFObraInfo.Num_ceaio = Num_ceaio
            objConfigEnvioAutoIRPFObraInfo.UsrCad_ceaio = UsrCad_ceaio
            objConfigEnvioAutoIRPFObraInfo.DataCad_ceaio = DataCad_ceaio


            ' UltimoAnoEnviado_ceaio is copied only when it is not NULL. Otherwise that field of
            ' the Info is left unset.
            If Not MyBase.IsColumnNull("UltimoAnoEnviado_ceaio") Then
                objConfigEnvioAutoIRPFObraInfo.UltimoAnoEnviado_ceaio = UltimoAnoEnviado_ceaio
            End If

        End If

        Return objConfigEnvioAutoIRPFObraInfo

    End Function

End Class
