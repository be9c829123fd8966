' Validates and writes EnvelopesAssinaturas records by wrapping the base entity's AddNew, Insert,
' Alter and Delete. Each write that takes an info object first runs ValidaDados, which rejects a
' missing Email_enva or Nome_enva before any base call is made. Delete also keeps the loaded rows
' in step with the database: after the base delete it removes the matching row from DefaultView,
' saving and then restoring the cursor position and filter. GetInfoData goes the other way and
' copies the current row into a new info object.
#Region "Usings"
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports UAUADODB

#End Region

Partial Public MustInherit Class _EnvelopesAssinaturas
    Inherits SqlClientEntity

    ''' <summary>
    ''' Runs the null checks and rethrows with a bare Throw, so the caller gets the
    ''' ExceptionValoresInvalidos itself with its stack intact.
    ''' </summary>
    Private Sub ValidaDados(Byval objEnvelopesAssinaturasInfo As EnvelopesAssinaturasInfo)

        Try

            ValidaDadosNotNull(objEnvelopesAssinaturasInfo)

        Catch ex As System.Exception

            Throw

        End Try

    End Sub

    Private Sub ValidaDELETE (Byval Num_enva As Integer)

    End Sub


    ''' <summary>
    ''' Gathers every missing required field before throwing, so one exception names them all. With
    ''' both fields Nothing the message text is "Email_enva,Nome_enva,", trailing comma included.
    ''' Only Nothing is caught here; an empty string passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(Byval objEnvelopesAssinaturasInfo As EnvelopesAssinaturasInfo)
        Dim msgerro As String = ""

        Try

            If objEnvelopesAssinaturasInfo.Email_enva Is Nothing Then
                msgerro+="Email_enva,"
            End If
            If objEnvelopesAssinaturasInfo.Nome_enva Is Nothing Then
                msgerro+="Nome_enva,"
            End If

            If msgerro <> "" Then
                Throw New ExceptionValoresInvalidos("", msgerro)
            End If

        Catch ex As System.Exception

            Throw

        End Try

    End Sub

    Public Overloads Sub AddNew(ByVal objEnvelopesAssinaturasInfo As EnvelopesAssinaturasInfo)

        Try
            ValidaDados(objEnvelopesAssinaturasInfo)

            ' With no rows loaded there is nothing to match, so a new row is added. Otherwise
            ' FindByPrimaryKey moves the cursor. When it lands on a row, that row is overwritten
            ' in place and no second copy is added.
            If Not (Me.RowCount = 0) Then
                Me.FindByPrimaryKey(objEnvelopesAssinaturasInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Num_enva is not assigned here, so the key of a newly added row is left to the base
            ' class and the database identity.
            Me.NumEnvd_enva = objEnvelopesAssinaturasInfo.NumEnvd_enva
            Me.Email_enva = objEnvelopesAssinaturasInfo.Email_enva
            Me.Nome_enva = objEnvelopesAssinaturasInfo.Nome_enva
            Me.Status_enva = objEnvelopesAssinaturasInfo.Status_enva
            Me.Ordem_enva = objEnvelopesAssinaturasInfo.Ordem_enva
        Catch ex As System.Exception

            Throw

        End Try

    End Sub

    Public Overloads Function Insert(ByVal objEnvelopesAssinaturasInfo As EnvelopesAssinaturasInfo) as integer


        Try

            ValidaDados(objEnvelopesAssinaturasInfo)
            MyBase.Insert(objEnvelopesAssinaturasInfo)

            ' Reads Num_enva from the info after MyBase.Insert has run. GetInsertCommand marks
            ' that parameter as output and fills it from SCOPE_IDENTITY().
            Return objEnvelopesAssinaturasInfo.Num_enva

        Catch ex As System.Exception

            Throw

        End Try

    End Function

    Public Overloads Sub Alter(ByVal objEnvelopesAssinaturasInfo As EnvelopesAssinaturasInfo)

        Try

            ValidaDados(objEnvelopesAssinaturasInfo)
            MyBase.Alter(objEnvelopesAssinaturasInfo)

        Catch ex As System.Exception

            Throw

        End Try

    End Sub

    Public Overloads Sub Delete(ByVal Num_enva As Integer)

        Try
            ValidaDELETE(Num_enva)

            ' Only the key is set, because Delete(info) reads nothing else from the object. On
            ' this path ValidaDELETE runs twice, once here and once in Delete(info).
            Dim objEnvelopesAssinaturasInfo As EnvelopesAssinaturasInfo = New EnvelopesAssinaturasInfo()
            objEnvelopesAssinaturasInfo.Num_enva = Num_enva
            Me.Delete(objEnvelopesAssinaturasInfo)

        Catch ex As System.Exception

            Throw

        End Try

    End Sub

    Public Overloads Sub Delete(ByVal objEnvelopesAssinaturasInfo As EnvelopesAssinaturasInfo)

        Dim objEnvelopesAssinaturas As EnvelopesAssinaturas = New EnvelopesAssinaturas()

        Try

            ValidaDELETE(objEnvelopesAssinaturasInfo.Num_enva)
            MyBase.Delete(objEnvelopesAssinaturasInfo)

            '-- deletando sem mover o cursor
            If Not (Me.RowCount = 0) Then
                ' Position and filter are saved before FindByPrimaryKey moves the cursor, so the
                ' caller's place in the rows comes back afterwards.
                Me.ArmazenarPosicaoEFiltro()

                Dim chave As EnvelopesAssinaturasInfo = New EnvelopesAssinaturasInfo()
                chave.Num_enva = objEnvelopesAssinaturasInfo.Num_enva

                Me.FindByPrimaryKey(chave)
                ' If the deleted key was never among the loaded rows, the view is at EOF and no
                ' loaded row is touched.
                If (Not Me.DefaultView.EOF) Then
                     ' Removes only the current, matching row, so the loaded rows agree with the
                     ' database after MyBase.Delete and no other row is affected.
                     Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                     Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As System.Exception

            Throw

        End Try

    End Sub


    ''' <summary>
    ''' Fills a new info object from the six columns of the current row, including the key Num_enva
    ''' that AddNew never copies.
    ''' </summary>
    Public Function GetInfoData() As EnvelopesAssinaturasInfo

        Dim info As EnvelopesAssinaturasInfo = New EnvelopesAssinaturasInfo

        ' EOF or BOF is true when there is no current row. In that case the info keeps its
        ' default values.
        If Not (Me.DefaultView.EOF Or Me.DefaultView.BOF) Then
            info.Num_enva = Me.Num_enva
            info.NumEnvd_enva = Me.NumEnvd_enva
            info.Email_enva = Me.Email_enva
            info.Nome_enva = Me.Nome_enva
            info.Status_enva = Me.Status_enva
            info.Ordem_enva = Me.Ordem_enva

        End If

        Return info

    End Function

End Class
