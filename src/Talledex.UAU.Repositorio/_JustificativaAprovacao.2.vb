' Validates JustificativaAprovacaoInfo objects, applies them to the JustificativaAprovacao rows,
' and copies the current row back out. Each write path (AddNew, Insert, Alter) calls ValidaDados
' before touching the base entity. ValidaDados rejects a missing UsuarioCad_JusAp or an unset
' DataCad_JustAp. Delete removes the row in the database through the base class and then drops the
' matching row from the loaded rows. It saves and restores the cursor position and filter around
' that search. GetInfoData does the reverse of AddNew: it reads the current row's columns into a
' new info object.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Representa uma coleção de registros de informações da tabela JustificativaAprovacao.
''' A tabela recebe e armazena as informações para os dados: NumJustificativaPadrao,
'''  Usuário Que Cadastrou, Justificativa, Data De cadastro
''' </summary>
''' 

Partial Public Class _JustificativaAprovacao


    ''' <summary>
    ''' Função que valida todos os valores nulos
    ''' </summary>
    ''' <param name="objJustificativaAprovacaoInfo"></param>

    Private Sub ValidaDados(ByVal objJustificativaAprovacaoInfo As JustificativaAprovacaoInfo)

        Try

            ' Any exception from the not-null check reaches the caller unchanged, so a failed
            ' validation stops the write before the base entity is touched.
            ValidaDadosNotNull(objJustificativaAprovacaoInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Função para validar o delete
    ''' </summary>
    ''' <param name="Num_JusAp"></param>

    Private Sub ValidaDELETE(ByVal Num_JusAp As Integer)

    End Sub

    ''' <summary>
    ''' Função que valida os campos que não podem ser nulos
    ''' </summary>
    ''' <param name="objJustificativaAprovacaoInfo"></param>

    Private Sub ValidaDadosNotNull(ByVal objJustificativaAprovacaoInfo As JustificativaAprovacaoInfo)

        ' Collects the name of each missing field followed by a comma, so one exception reports
        ' every missing field at once.
        Dim CamposNulos As String = ""

        Try

            If objJustificativaAprovacaoInfo.UsuarioCad_JusAp Is Nothing Then

                CamposNulos &= "UsuarioCad_JusAp,"

            End If

            ' A time-only literal is midnight on the default date, so this matches a
            ' DataCad_JustAp that was never assigned.
            If objJustificativaAprovacaoInfo.DataCad_JustAp = #12:00:00 AM# Then

                CamposNulos &= "DataCad_JustAp,"

            End If

            If CamposNulos <> "" Then

                ' With both fields missing, the list passed here is
                ' "UsuarioCad_JusAp,DataCad_JustAp," including the trailing comma.
                Throw New ExceptionValoresInvalidos("", CamposNulos)

            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Public Overloads Sub AddNew(ByVal objJustificativaAprovacaoInfo As JustificativaAprovacaoInfo)

        Try

            ValidaDados(objJustificativaAprovacaoInfo)

            ' When rows are loaded, the info's key is searched first: a match leaves the cursor on
            ' that row to be overwritten, and EOF means no match, so a new row is added.
            If Me.RowCount <> 0 Then

                MyBase.FindByPrimaryKey(objJustificativaAprovacaoInfo)

                If Me.DefaultView.EOF Then

                    MyBase.AddNew()

                End If
            Else

                MyBase.AddNew()

            End If

            ' Num_JusAp is not copied, so a newly added row keeps whatever key the base AddNew
            ' gives it.
            NumJustificativaPadrao_JusAp = objJustificativaAprovacaoInfo.NumJustificativaPadrao_JusAp

            UsuarioCad_JusAp = objJustificativaAprovacaoInfo.UsuarioCad_JusAp
            ' A null Justificativa_JusAP in the info becomes a null column rather than being read
            ' through the typed property.
            If objJustificativaAprovacaoInfo.IsColumnNull(objJustificativaAprovacaoInfo.ColumnNames.Justificativa_JusAP) Then
                MyBase.SetColumnNull(objJustificativaAprovacaoInfo.ColumnNames.Justificativa_JusAP)
            Else
                Justificativa_JusAP = objJustificativaAprovacaoInfo.Justificativa_JusAP
            End If

            DataCad_JustAp = objJustificativaAprovacaoInfo.DataCad_JustAp

            TipoJus_JusAP = objJustificativaAprovacaoInfo.TipoJus_JusAP


        Catch ex As Exception

            Throw

        End Try

    End Sub

    Public Overloads Function Insert(ByVal objJustificativaAprovacaoInfo As JustificativaAprovacaoInfo) As Integer

        Try

            ValidaDados(objJustificativaAprovacaoInfo)
            MyBase.Insert(objJustificativaAprovacaoInfo)

            ' Returns whatever Num_JusAp the info holds once MyBase.Insert has run; the insert
            ' command sends that key as an output parameter filled from SCOPE_IDENTITY.
            Return objJustificativaAprovacaoInfo.Num_JusAp

        Catch ex As Exception

            Throw

        End Try

    End Function

    Public Overloads Sub Alter(ByVal objJustificativaAprovacaoInfo As JustificativaAprovacaoInfo)

        Try

            ValidaDados(objJustificativaAprovacaoInfo)

            MyBase.Alter(objJustificativaAprovacaoInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Public Overloads Sub Delete(ByVal Num_JusAp As Integer)

        Try

            ValidaDELETE(Num_JusAp)

            ' Only the key is set, because the delete command binds Num_JusAp alone.
            Dim objJustificativaAprovacaoInfo As JustificativaAprovacaoInfo = New JustificativaAprovacaoInfo()

            objJustificativaAprovacaoInfo.Num_JusAp = Num_JusAp

            Delete(objJustificativaAprovacaoInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Public Overloads Sub Delete(ByVal objJustificativaAprovacaoInfo As JustificativaAprovacaoInfo)

        Dim objJustificativaAprovacao As New Repositorio.JustificativaAprovacao

        Try

            ValidaDELETE(objJustificativaAprovacaoInfo.Num_JusAp)

            MyBase.Delete(objJustificativaAprovacaoInfo)

            ' After the database delete, the same row is also removed from the loaded rows so they
            ' match the table; with no rows loaded there is nothing to sync.
            If MyBase.RowCount <> 0 Then

                ' The search below moves the cursor and may change the filter, so both are saved
                ' here and restored after the local delete.
                MyBase.ArmazenarPosicaoEFiltro()

                Dim objJustificativaAprovacaoInfoFind As New JustificativaAprovacaoInfo

                objJustificativaAprovacaoInfoFind.Num_JusAp = objJustificativaAprovacaoInfo.Num_JusAp

                MyBase.FindByPrimaryKey(objJustificativaAprovacaoInfoFind)

                If Me.DefaultView.EOF = False Then

                    ' Deletes only the row under the cursor, and accepting that single change
                    ' keeps it from being sent to the database a second time.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)

                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

                End If

                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Public Function GetInfoData() As JustificativaAprovacaoInfo

        Dim objJustificativaAprovacaoInfo As New JustificativaAprovacaoInfo

        ' When EOF or BOF is true, no row is current and the object is returned with only
        ' its default values.
        If (Me.DefaultView.EOF = False) AndAlso (Me.DefaultView.BOF = False) Then

            objJustificativaAprovacaoInfo.Num_JusAp = Num_JusAp
            objJustificativaAprovacaoInfo.NumJustificativaPadrao_JusAp = NumJustificativaPadrao_JusAp
            objJustificativaAprovacaoInfo.UsuarioCad_JusAp = UsuarioCad_JusAp
            If Not MyBase.IsColumnNull(ColumnNames.Justificativa_JusAP) Then
                objJustificativaAprovacaoInfo.Justificativa_JusAP = Justificativa_JusAP
            End If
            objJustificativaAprovacaoInfo.DataCad_JustAp = DataCad_JustAp
            objJustificativaAprovacaoInfo.TipoJus_JusAP = TipoJus_JusAP

        End If

        Return objJustificativaAprovacaoInfo

    End Function

End Class
