' Validates a VendaCarteiraObraInfo object and moves its values into or out of the entity's loaded
' rows, so callers can work with info objects instead of the entity's own properties. Insert,
' Alter, Delete and the AddNew overload each run validation before any database or row change. The
' two Delete overloads remove the record in the database through the base class and then drop the
' matching row from the loaded recordset, keeping the cursor position and filter. GetInfoData goes
' the other way and copies the current row into a new info object.
Imports System
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL


Partial Public Class _VendaCarteiraObra

    ''' <summary>
    ''' Validation entry point shared by AddNew, Insert and Alter; it currently runs only the
    ''' required-field check.
    ''' </summary>
    Private Sub ValidaDados(objVendaCarteiraObraInfo As VendaCarteiraObraInfo)
        Try            
            ValidaDadosNotNull(objVendaCarteiraObraInfo)
            
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(Id_vco as Integer)
    End Sub
    ''' <summary>
    ''' Collects every missing required field before throwing, so one exception names all of them.
    ''' Example: with Obra_vco and UsrCad_vco both Nothing, msgError becomes "Obra_vco,UsrCad_vco,"
    ''' and a single ExceptionValoresInvalidos carries that list, trailing comma included.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objVendaCarteiraObraInfo As VendaCarteiraObraInfo)
        Dim msgError As String
        msgError = ""

        Try
            If objVendaCarteiraObraInfo.Obra_vco Is Nothing = True Then
                msgError = msgError & "Obra_vco,"
            End If
            If objVendaCarteiraObraInfo.UsrCad_vco Is Nothing = True Then
                msgError = msgError & "UsrCad_vco,"
            End If
            If objVendaCarteiraObraInfo.DataCad_vco = "#12:00:00 AM#" Then
                msgError = msgError & "DataCad_vco,"
            End If
            If msgError <> "" Then
                Throw New ExceptionValoresInvalidos("", msgError)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Adds a row or updates an existing one. When rows are loaded and FindByPrimaryKey finds the
    ''' info's key, the values are written over that row. A new row is added only when nothing is
    ''' loaded or the search reaches EOF.
    ''' </summary>
    Public Overloads Sub AddNew(objVendaCarteiraObraInfo As VendaCarteiraObraInfo)
      
        Try
            ValidaDados(objVendaCarteiraObraInfo)

            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objVendaCarteiraObraInfo)
                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Id_vco is not copied here, so on a new row the key keeps whatever value the base
            ' AddNew gives it.
            Idvc_vco = objVendaCarteiraObraInfo.Idvc_vco
            Empresa_vco = objVendaCarteiraObraInfo.Empresa_vco
            Obra_vco = objVendaCarteiraObraInfo.Obra_vco
            ' A null PadraoCobranca_vco in the info object is carried over as a null column and
            ' not as the integer's default value.
            If objVendaCarteiraObraInfo.IsColumnNull(objVendaCarteiraObraInfo.ColumnNames().PadraoCobranca_vco) = True Then
                Me.SetColumnNull(objVendaCarteiraObraInfo.ColumnNames().PadraoCobranca_vco)
            Else
                PadraoCobranca_vco = objVendaCarteiraObraInfo.PadraoCobranca_vco
            End If
            UsrCad_vco = objVendaCarteiraObraInfo.UsrCad_vco
            DataCad_vco = objVendaCarteiraObraInfo.DataCad_vco

        Catch ex As Exception
            Throw
        End Try     
         
    End Sub
  
    ''' <summary>
    ''' Returns the Id_vco held by the info object once the base Insert has run.
    ''' </summary>
    Public Function Insert(objVendaCarteiraObraInfo As VendaCarteiraObraInfo) As Integer
      
        Try
            ValidaDados(objVendaCarteiraObraInfo)
            MyBase.Insert(objVendaCarteiraObraInfo)
            Return objVendaCarteiraObraInfo.Id_vco
        Catch ex As Exception
            Throw
        End Try
       
    End Function
    
    Public Sub Alter(objVendaCarteiraObraInfo As VendaCarteiraObraInfo)
        Try
            ValidaDados(objVendaCarteiraObraInfo)
            MyBase.Alter(objVendaCarteiraObraInfo)
        Catch ex As Exception
            Throw
        End Try
       
    End Sub

     
    ''' <summary>
    ''' Builds an info object that carries only the key and passes it to the other Delete overload,
    ''' which does all of the work.
    ''' </summary>
    Public Sub Delete(ByVal Id_vco As Integer)

        Dim objVendaCarteiraObraInfo As VendaCarteiraObraInfo
        Try
            ValidaDELETE(Id_vco)
            objVendaCarteiraObraInfo = New VendaCarteiraObraInfo()
            objVendaCarteiraObraInfo.Id_vco = Id_vco
            Me.Delete(objVendaCarteiraObraInfo)
        Catch ex As Exception
            Throw
        End Try
            
    End Sub
    ''' <summary>
    ''' Deletes the record in the database first. If rows are loaded, it then removes the matching
    ''' row from the local recordset so the in-memory data matches the table.
    ''' </summary>
    Public Sub Delete(objVendaCarteiraObraInfo As VendaCarteiraObraInfo)

        Dim objVendaCarteiraObra As VendaCarteiraObra
        objVendaCarteiraObra = New VendaCarteiraObra()

        Try
            ValidaDELETE(objVendaCarteiraObraInfo.Id_vco)
            MyBase.Delete(objVendaCarteiraObraInfo)

            If Me.RowCount <> 0 Then
                ' Saves the cursor position and filter because FindByPrimaryKey moves the cursor.
                ' RestaurarPosicaoFiltro puts both back after the local delete.
                Me.ArmazenarPosicaoEFiltro() 

                Dim objVendaCarteiraObraInfoBusca As VendaCarteiraObraInfo = New VendaCarteiraObraInfo()
                objVendaCarteiraObraInfoBusca.Id_vco = objVendaCarteiraObraInfo.Id_vco
                Me.FindByPrimaryKey(objVendaCarteiraObraInfoBusca)

                If Me.DefaultView.EOF = False Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()

            End If


        Catch ex As Exception
            Throw
        End Try
     
    End Sub

    
    Public Function GetInfoData() As VendaCarteiraObraInfo
        Dim objVendaCarteiraObraInfo As VendaCarteiraObraInfo
        objVendaCarteiraObraInfo = New VendaCarteiraObraInfo()
        With objVendaCarteiraObraInfo
            ' When the view is at BOF or at EOF, the returned info object stays blank.
            If (Me.DefaultView.EOF = False) AndAlso (Me.DefaultView.BOF = False) Then
                .Id_vco = Me.Id_vco
                .Idvc_vco = Me.Idvc_vco
                .Empresa_vco = Me.Empresa_vco
                .Obra_vco = Me.Obra_vco
                ' A null PadraoCobranca_vco is skipped, so the info object keeps its own default
                ' for that field.
                If Not Me.IsColumnNull("PadraoCobranca_vco") Then
                    .PadraoCobranca_vco = Me.PadraoCobranca_vco
                End If
                .UsrCad_vco = Me.UsrCad_vco
                .DataCad_vco = Me.DataCad_vco
             End If
        End With
        Return objVendaCarteiraObraInfo
    End Function

End Class
