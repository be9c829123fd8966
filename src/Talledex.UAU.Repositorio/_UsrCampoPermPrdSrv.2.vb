' Adds validated write operations to the _UsrCampoPermPrdSrv entity. AddNew, Insert and Alter
' first run ValidaDados, which throws ExceptionValoresInvalidos naming every required field that
' is missing, and only then hand the Info to the row or to the base class. Delete takes either the
' five key values or an Info, passes it to MyBase.Delete and, when rows are loaded, also removes
' the matching loaded row. AddNew and Delete both rely on FindByPrimaryKey to put the cursor on
' the key row.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public Class _UsrCampoPermPrdSrv

#Region "Segurança dos métodos públicos"

    ''' <summary>
    ''' AddNew, Insert and Alter all run this check before copying any field or making any base
    ''' call, so an Info that fails never reaches the row or the database layer.
    ''' </summary>
    Private Sub ValidaDados(ByVal objUsrCampoPermPrdSrvInfo As UsrCampoPermPrdSrvInfo)
        ' Valida valores inválidos
        Try
            ValidaDadosNotNull(objUsrCampoPermPrdSrvInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Campo_ucp As String, ByVal Empresa_ucp As Short, ByVal Prod_ucp As Integer, ByVal Tabela_ucp As String, ByVal Usuario_ucp As String)

    End Sub

#Region "Método privados"

    ''' <summary>
    ''' Collects the name of every null required field before throwing, so one failure reports all
    ''' of them. For example, an Info with Usuario_ucp and UsrCad_ucp null and the rest set yields
    ''' "Usuario_ucp,UsrCad_ucp,", trailing comma included. Empresa_ucp and Prod_ucp are value types
    ''' and are not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objUsrCampoPermPrdSrvInfo As UsrCampoPermPrdSrvInfo)
        Dim strRetornoValidacao As String = ""
        ' garante que todos os campos serão validados
        Try
            If objUsrCampoPermPrdSrvInfo.Usuario_ucp Is Nothing Then
                strRetornoValidacao += "Usuario_ucp,"
            End If

            If objUsrCampoPermPrdSrvInfo.Campo_ucp Is Nothing Then
                strRetornoValidacao += "Campo_ucp,"
            End If

            If objUsrCampoPermPrdSrvInfo.Tabela_ucp Is Nothing Then
                strRetornoValidacao += "Tabela_ucp,"
            End If

            If objUsrCampoPermPrdSrvInfo.UsrCad_ucp Is Nothing Then
                strRetornoValidacao += "UsrCad_ucp,"
            End If

            ' DataCad_ucp is a value type and cannot be Nothing, so it counts as missing when it
            ' equals the date CDate returns for this literal.
            If objUsrCampoPermPrdSrvInfo.DataCad_ucp = CDate("#12:00:00 AM#") Then
                strRetornoValidacao += "DataCad_ucp,"
            End If

            If strRetornoValidacao <> "" Then
                Throw New ExceptionValoresInvalidos("", strRetornoValidacao)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#End Region

#Region "Métodos Públicos"

    ''' <summary>
    ''' Works as add-or-update on the loaded rows. If a row with the Info's key is found, the cursor
    ''' stays on it and its fields are overwritten; otherwise a new row is added and filled. With no
    ''' rows loaded there is nothing to search, so a row is always added.
    ''' </summary>
    Overloads Sub AddNew(ByVal objUsrCampoPermPrdSrvInfo As UsrCampoPermPrdSrvInfo)
        Try
            ValidaDados(objUsrCampoPermPrdSrvInfo)
            If Me.RowCount <> 0 Then
                FindByPrimaryKey(objUsrCampoPermPrdSrvInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Me.Usuario_ucp = objUsrCampoPermPrdSrvInfo.Usuario_ucp
            Me.Campo_ucp = objUsrCampoPermPrdSrvInfo.Campo_ucp
            Me.Tabela_ucp = objUsrCampoPermPrdSrvInfo.Tabela_ucp
            Me.Empresa_ucp = objUsrCampoPermPrdSrvInfo.Empresa_ucp
            Me.Prod_ucp = objUsrCampoPermPrdSrvInfo.Prod_ucp
            Me.UsrCad_ucp = objUsrCampoPermPrdSrvInfo.UsrCad_ucp
            Me.DataCad_ucp = objUsrCampoPermPrdSrvInfo.DataCad_ucp

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Overloads Sub Insert(ByVal objUsrCampoPermPrdSrvInfo As UsrCampoPermPrdSrvInfo)
        Try
            ValidaDados(objUsrCampoPermPrdSrvInfo)
            MyBase.Insert(objUsrCampoPermPrdSrvInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Overloads Sub Alter(ByVal objUsrCampoPermPrdSrvInfo As UsrCampoPermPrdSrvInfo)
        Try
            ValidaDados(objUsrCampoPermPrdSrvInfo)
            MyBase.Alter(objUsrCampoPermPrdSrvInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a key-only Info and delegates to the Info overload. UsrCad_ucp and DataCad_ucp stay
    ''' at their defaults, and the delete path never reads or validates them.
    ''' </summary>
    Overloads Sub Delete(ByVal Campo_ucp As String, ByVal Empresa_ucp As Short, ByVal Prod_ucp As Integer, ByVal Tabela_ucp As String, ByVal Usuario_ucp As String)
        Try
            ValidaDELETE(Campo_ucp, Empresa_ucp, Prod_ucp, Tabela_ucp, Usuario_ucp)
            Dim objUsrCampoPermPrdSrvInfo = New UsrCampoPermPrdSrvInfo()
            objUsrCampoPermPrdSrvInfo.Usuario_ucp = Usuario_ucp
            objUsrCampoPermPrdSrvInfo.Campo_ucp = Campo_ucp
            objUsrCampoPermPrdSrvInfo.Tabela_ucp = Tabela_ucp
            objUsrCampoPermPrdSrvInfo.Empresa_ucp = Empresa_ucp
            objUsrCampoPermPrdSrvInfo.Prod_ucp = Prod_ucp
            Delete(objUsrCampoPermPrdSrvInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Overloads Sub Delete(ByVal objUsrCampoPermPrdSrvInfo As UsrCampoPermPrdSrvInfo)
        Dim myUsrCampoPermPrdSrv As New UsrCampoPermPrdSrv()
        Try
            ValidaDELETE(objUsrCampoPermPrdSrvInfo.Campo_ucp, objUsrCampoPermPrdSrvInfo.Empresa_ucp, objUsrCampoPermPrdSrvInfo.Prod_ucp, objUsrCampoPermPrdSrvInfo.Tabela_ucp, objUsrCampoPermPrdSrvInfo.Usuario_ucp)

            MyBase.Delete(objUsrCampoPermPrdSrvInfo)

            ' When rows are loaded, the matching loaded row is also removed and accepted.
            ' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro bracket the FindByPrimaryKey
            ' search, which moves the cursor. A key with no loaded row skips the removal but still
            ' runs the restore.
            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro()
                Dim objKeyInfo As New UsrCampoPermPrdSrvInfo()
                objKeyInfo.Usuario_ucp = objUsrCampoPermPrdSrvInfo.Usuario_ucp
                objKeyInfo.Campo_ucp = objUsrCampoPermPrdSrvInfo.Campo_ucp
                objKeyInfo.Tabela_ucp = objUsrCampoPermPrdSrvInfo.Tabela_ucp
                objKeyInfo.Empresa_ucp = objUsrCampoPermPrdSrvInfo.Empresa_ucp
                objKeyInfo.Prod_ucp = objUsrCampoPermPrdSrvInfo.Prod_ucp
                FindByPrimaryKey(objKeyInfo)
                If Not (Me.DefaultView.EOF) Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class '_UsrCampoPermPrdSrv
