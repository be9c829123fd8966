Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.MetodosBancodeDados
Imports Talledex.UAU.DAL.Utils
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports System.Windows.Forms
Imports UAUADODB

Partial Public Class GerProventoDesconto

#Region " ROTINAS PARA BUSCA DE PROVENTO DESCONTO  "

    Private Function RetornaRsProvDescFilter(rsPD As Recordset, strCodigo As String, strNumCapRH As String, lngEmpresa As Integer) As Recordset
        Dim strQuery As String = ""

        Try
            rsPD.Filter = ""
            rsPD.MoveFirst()

            If rsPD.RecordCount = 0 Then
                RetornaRsProvDescFilter = rsPD
                Exit Function
            End If

            strQuery = " CodProvDesc_PD = " & strCodigo

            If strNumCapRH <> "" And lngEmpresa > 0 Then
                strQuery = strQuery & " AND NumCapRH_PDFunc = " & strNumCapRH
                strQuery = strQuery & " AND CodEmp_PDEmp = " & lngEmpresa
            ElseIf lngEmpresa > 0 Then
                strQuery = strQuery & " AND CodEmp_PDEmp = " & lngEmpresa
            Else
                strQuery = strQuery & " AND NumCapRH_PDFunc = 0 AND CodEmp_PDEmp = 0"
            End If

            rsPD.Filter = ""
            rsPD.MoveFirst()
            rsPD.Filter = strQuery
            RetornaRsProvDescFilter = rsPD
        Catch ex As Exception
            Throw
        End Try
    End Function

    '***************************************************************************
    'DATA........: SETEMBRO/2005
    'DESCRIÇÃO...: Forma de montar o where. Se for o primeiro parametro e vazio
    '              coloca "WHERE" se for 2 depois coloca "AND".
    'ENTRADAS....: String do Where.
    '***************************************************************************
    Private Function RetornaWhereAnd(strAux As String) As String
        Select Case strAux
            Case ""
                strAux = " WHERE "
            Case Else
                strAux = " AND "
        End Select
        Return strAux
    End Function

    '***************************************************************************
    'DATA........: MAIO/2005
    'DESCRIÇÃO...: FUNÇÃO PARA CARREGAR OS DADOS NO OBJETO CollProvDescVII
    'ALTERAÇÃO...: 29/04/2008
    '       - se a variável do número da capacitação for vazia, passar 0.
    '       - os objetos de tela podem passar 0 para código, para demonstrar todos os provento desconto
    '       - alterei o select para que apareçam os itens de provento desconto que não tenham empresa nem capacitação
    '         mesmo que já exista itens com as condições procuradas.
    '***************************************************************************
    Public Function CarregaBuscaProvDescGeral(bytOpcao As Byte, RsProv As Recordset, strNumCap As String, lngEmpresa As Integer, Optional strCodigo As String = "", Optional blnAtivo As Boolean = True, Optional blnExiste As Boolean = True, Optional blnRescisao As Boolean = True, Optional blnFerias As Boolean = True, Optional strTipoProvDesc As String = "", Optional blnProvDescFixo As Boolean = False, Optional strWhereAux As String = "", Optional blnInformativa As Boolean = False) As Recordset
        Dim strWHERE As String = "", strQuery As New StringBuilder
        Dim RsLocal As Recordset
        Dim PRDSRV As New PrdSrv
        Dim rsAux As New Recordset

        CarregaBuscaProvDescGeral = RsProv
        strWHERE = MontaStringWhereViewProvDesc(blnAtivo, blnRescisao, blnFerias, strTipoProvDesc, blnProvDescFixo, blnInformativa)

        If (strNumCap = "0") Then strNumCap = ""

        Select Case bytOpcao
            Case 0
                'Todos
                strQuery = MontaStringViewProvDescCase1("VwProvDescGeral", strCodigo, strWhereAux, strWHERE)
                RsLocal = PRDSRV.LoadSqlRecordset(strQuery.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
                CarregaBuscaProvDescGeral = RsLocal
            Case 1
                'Caso o provento/desconto não exista
                If blnExiste Then
                    'se existir o provento/desconto, procura-se entre as empresas e capacitações.
                    'Case 1, verifica apenas a empresa, então pega a primaria 0.
                    'Desconsidera a capacitacao
                    RsProv.Filter = ""
                    RsProv.MoveFirst()
                    rsAux = RsProv.Clone(LockTypeEnum.adLockUnspecified)

                    If strCodigo <> "" Then
                        If strNumCap <> "" Then
                            RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, strNumCap, lngEmpresa)

                            If RsProv.EOF Then
                                RsProv = rsAux
                                RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, "0", lngEmpresa)

                                If RsProv.EOF Then
                                    RsProv = rsAux
                                    RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, "0", 0)
                                End If
                            End If
                        ElseIf lngEmpresa > 0 Then
                            RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, "0", lngEmpresa)

                            If RsProv.EOF Then
                                RsProv = rsAux
                                RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, "0", 0)
                            End If
                        Else
                            RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, "0", 0)
                        End If
                    Else
                        If Len(strCodigo) = 0 Then strCodigo = "0"
                        RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, "0", 0)
                    End If
                Else
                    RsProv = RetornaRsProvDescFilter(RsProv, "0", "0", 0)
                End If

                CarregaBuscaProvDescGeral = RsProv
            Case 2
                'Caso seja empresa específica
                strQuery = MontaStringViewProvDescCase2("vwProvDescGeral", strNumCap, lngEmpresa, strCodigo, strWhereAux, strWHERE)
                rsAux = PRDSRV.LoadSqlRecordset(strQuery.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

                If rsAux.EOF Then
                    'Caso nao encontrou nada pega com a 0 na capacitação
                    strQuery = MontaStringViewProvDescCase2("vwProvDescGeral", "", lngEmpresa, strCodigo, strWhereAux, strWHERE)
                    rsAux = PRDSRV.LoadSqlRecordset(strQuery.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

                    If rsAux.EOF Then
                        strQuery = MontaStringViewProvDescCase2("vwProvDescGeral", "", 0, strCodigo, strWhereAux, strWHERE)
                        rsAux = PRDSRV.LoadSqlRecordset(strQuery.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
                    End If
                End If

                CarregaBuscaProvDescGeral = rsAux
            Case 3
                'Caso tenha capacitação específica
                '---------------------------------------------------------
                'Verifica se abrange uma especifica e todas as empresas
                strQuery = MontaStringViewProvDescCase3("vwProvDescGeral", strNumCap, lngEmpresa, strCodigo, strWhereAux, strWHERE)
                rsAux = PRDSRV.LoadSqlRecordset(strQuery.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
                If rsAux.EOF Then
                    strQuery = MontaStringViewProvDescCase3("vwProvDescGeral", "", lngEmpresa, strCodigo, strWhereAux, strWHERE)
                    rsAux = PRDSRV.LoadSqlRecordset(strQuery.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

                    If rsAux.EOF Then
                        strQuery = MontaStringViewProvDescCase3("vwProvDescGeral", "", 0, strCodigo, strWhereAux, strWHERE)
                        rsAux = PRDSRV.LoadSqlRecordset(strQuery.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
                    End If
                End If

                CarregaBuscaProvDescGeral = rsAux
            Case 4
                'Caso tenha capacitação específica e empresa 0 (Todos empresa)
                '----------------------------------------------------------
                strQuery = MontaStringViewProvDescCase4("VwProvDescGeral", "0", 0, strCodigo, strWhereAux, strWHERE)
                rsAux = PRDSRV.LoadSqlRecordset(strQuery.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
                CarregaBuscaProvDescGeral = rsAux
                CarregaBuscaProvDescGeral = rsAux
        End Select
    End Function

    '***************************************************************************
    'DATA........: OUTUBRO/2005
    'DESCRIÇÃO...: FUNÇÃO PARA CARREGAR OS DADOS NO OBJETO CollProvDescVII (TODOS OS PROVENTO/DESCONTOS)
    'ALTERAÇÃO...: 29/04/2008
    '       - se a variável do número da capacitação for vazia, passar 0.
    '       - os objetos de tela podem passar 0 para código, para demonstrar todos os provento desconto
    '       - alterei o select para que apareçam os itens de provento desconto que não tenham empresa nem capacitação
    '         mesmo que já exista itens com as condições procuradas.
    '***************************************************************************
    Public Function CarregaBuscaProvDescTotal(bytOpcao As Byte, RsProv As Recordset, strNumCap As String, lngEmpresa As Integer, Optional strCodigo As String = "", Optional blnAtivo As Boolean = True, Optional blnExiste As Boolean = True, Optional blnRescisao As Boolean = True, Optional blnFerias As Boolean = True, Optional strTipoProvDesc As String = "", Optional blnProvDescFixo As Boolean = False, Optional strWhereAux As String = "", Optional blnInformativa As Boolean = True) As Recordset
        'Opção: Para todas as 5 opções o ORDER BY é por Código
        '1 - Verifica o proventodesconto nas empresa e capacitações 
        '2 - Verifica se existe uma capacitação especifica e todas empresa
        '3 - Verifica se existe uma empresa especifica para todas capacitações
        '4 - Verifica se existe para capacitações específicas e empresa 0 (Todos Empresas)
        '5 - Verifica se existe proventos para as empresas e todas as capacitação

        Dim strWHERE As String = ""
        Dim strQuery As New StringBuilder
        Dim RsLocal As Recordset
        Dim PRDSRV As New PrdSrv
        Dim rsAux As New Recordset

        CarregaBuscaProvDescTotal = RsProv

        strWHERE = MontaStringWhereViewProvDesc(blnAtivo, blnRescisao, blnFerias, strTipoProvDesc, blnProvDescFixo, blnInformativa)

        If (strNumCap = "0") Then strNumCap = ""

        Select Case bytOpcao
            Case 0
                ' Todos
                strQuery = MontaStringViewProvDescCase1("VwProvDescTotal", strCodigo, strWhereAux, strWHERE)
                RsLocal = PRDSRV.LoadSqlRecordset(strQuery.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
                CarregaBuscaProvDescTotal = RsLocal
            Case 1
                'Caso o provento/desconto não exista
                If blnExiste Then
                    'se existir o provento/desconto, procura-se entre as empresas e capacitações.
                    'Case 1, verifica apenas a empresa, então pega a primaria 0.
                    'Desconsidera a capacitacao
                    RsProv.Filter = ""
                    RsProv.MoveFirst()
                    rsAux = RsProv.Clone(LockTypeEnum.adLockUnspecified)

                    If strCodigo <> "" Then
                        If strNumCap <> "" Then
                            RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, strNumCap, lngEmpresa)

                            If RsProv.EOF Then
                                RsProv = rsAux
                                RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, "0", lngEmpresa)

                                If RsProv.EOF Then
                                    RsProv = rsAux
                                    RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, "0", 0)
                                End If
                            End If
                        ElseIf lngEmpresa > 0 Then
                            RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, "0", lngEmpresa)

                            If RsProv.EOF Then
                                RsProv = rsAux
                                RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, "0", 0)
                            End If
                        Else
                            RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, "0", 0)
                        End If
                    Else
                        If Len(strCodigo) = 0 Then strCodigo = "0"
                        RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, "0", 0)
                    End If
                Else
                    RsProv = RetornaRsProvDescFilter(RsProv, "0", "0", 0)
                End If

                CarregaBuscaProvDescTotal = RsProv
            Case 2
                'Caso seja empresa específica
                strQuery = MontaStringViewProvDescCase2("VwProvDescTotal", strNumCap, lngEmpresa, strCodigo, strWhereAux, strWHERE)
                rsAux = PRDSRV.LoadSqlRecordset(strQuery.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

                If rsAux.EOF Then
                    'Caso nao encontrou nada pega com a 0 na capacitação
                    strQuery = MontaStringViewProvDescCase2("VwProvDescTotal", "", lngEmpresa, strCodigo, strWhereAux, strWHERE)
                    rsAux = PRDSRV.LoadSqlRecordset(strQuery.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

                    If rsAux.EOF Then
                        strQuery = MontaStringViewProvDescCase2("VwProvDescTotal", "", 0, strCodigo, strWhereAux, strWHERE)
                        rsAux = PRDSRV.LoadSqlRecordset(strQuery.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
                    End If
                End If

                CarregaBuscaProvDescTotal = rsAux
            Case 3
                'Caso tenha capacitação específica
                '---------------------------------------------------------
                'Verifica se abrange uma especifica e todas as empresas
                strQuery = MontaStringViewProvDescCase3("VwProvDescTotal", strNumCap, lngEmpresa, strCodigo, strWhereAux, strWHERE)
                rsAux = PRDSRV.LoadSqlRecordset(strQuery.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
                If rsAux.EOF Then
                    strQuery = MontaStringViewProvDescCase3("VwProvDescTotal", "", lngEmpresa, strCodigo, strWhereAux, strWHERE)
                    rsAux = PRDSRV.LoadSqlRecordset(strQuery.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

                    If rsAux.EOF Then
                        strQuery = MontaStringViewProvDescCase3("VwProvDescTotal", "", 0, strCodigo, strWhereAux, strWHERE)
                        rsAux = PRDSRV.LoadSqlRecordset(strQuery.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
                    End If
                End If

                CarregaBuscaProvDescTotal = rsAux
            Case 4
                'Caso tenha capacitação específica e empresa 0 (Todos empresa)
                '----------------------------------------------------------
                strQuery = MontaStringViewProvDescCase4("VwProvDescTotal", "0", 0, strCodigo, strWhereAux, strWHERE)
                rsAux = PRDSRV.LoadSqlRecordset(strQuery.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
                CarregaBuscaProvDescTotal = rsAux
                CarregaBuscaProvDescTotal = rsAux
            Case 5
                RsProv.Filter = ""
                RsProv.MoveFirst()
                rsAux = RsProv.Clone(LockTypeEnum.adLockUnspecified)
                RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, strNumCap, lngEmpresa)

                If Not RsProv.EOF Then
                    If RsProv.Fields("AtInat_PD").Value = 1 Then
                        RsProv = rsAux
                        RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, "0", lngEmpresa)
                    End If
                Else
                    RsProv = rsAux
                    RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, "0", lngEmpresa)
                End If

                CarregaBuscaProvDescTotal = RsProv
        End Select
    End Function

    '***************************************************************************
    'DATA........: MAIO/2005
    'DESCRIÇÃO...: FUNÇÃO PARA CARREGAR OS DADOS NO OBJETO CollProvDescVII
    'ALTERAÇÃO...: 29/04/2008
    '       - se a variável do número da capacitação for vazia, passar 0.
    '       - os objetos de tela podem passar 0 para código, para demonstrar todos os provento desconto
    '       - alterei o select para que apareçam os itens de provento desconto que não tenham empresa nem capacitação
    '         mesmo que já exista itens com as condições procuradas.
    '***************************************************************************
    Public Function CarregaBuscaProvDescGeralTotal(bytOpcao As Byte, RsProv As Recordset, strNumCap As String, lngEmpresa As Integer, Optional strCodigo As String = "", Optional blnAtivo As Boolean = True, Optional blnExiste As Boolean = True, Optional blnRescisao As Boolean = True, Optional blnFerias As Boolean = True, Optional strTipoProvDesc As String = "", Optional blnProvDescFixo As Boolean = False, Optional strWhereAux As String = "", Optional blnInformativa As Boolean = True) As Recordset
        Dim strWHERE As String = "", strQuery As New StringBuilder
        Dim RsLocal As Recordset
        Dim PRDSRV As New PrdSrv
        Dim rsAux As New Recordset

        CarregaBuscaProvDescGeralTotal = RsProv
        strWHERE = MontaStringWhereViewProvDesc(blnAtivo, blnRescisao, blnFerias, strTipoProvDesc, blnProvDescFixo, blnInformativa)

        If (strNumCap = "0") Then strNumCap = ""

        Select Case bytOpcao
            Case 0
                'Todos
                strQuery = MontaStringViewProvDescCase1("VwProvDescGeralTotal", strCodigo, strWhereAux, strWHERE)
                RsLocal = PRDSRV.LoadSqlRecordset(strQuery.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
                CarregaBuscaProvDescGeralTotal = RsLocal
            Case 1
                'Caso o provento/desconto não exista
                If blnExiste Then
                    'se existir o provento/desconto, procura-se entre as empresas e capacitações.
                    'Case 1, verifica apenas a empresa, então pega a primaria 0.
                    'Desconsidera a capacitacao
                    RsProv.Filter = ""
                    RsProv.MoveFirst()
                    rsAux = RsProv.Clone(LockTypeEnum.adLockUnspecified)

                    If strCodigo <> "" Then
                        If strNumCap <> "" Then
                            RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, strNumCap, lngEmpresa)

                            If RsProv.EOF Then
                                RsProv = rsAux
                                RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, "0", lngEmpresa)

                                If RsProv.EOF Then
                                    RsProv = rsAux
                                    RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, "0", 0)
                                End If
                            End If
                        ElseIf lngEmpresa > 0 Then
                            RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, "0", lngEmpresa)

                            If RsProv.EOF Then
                                RsProv = rsAux
                                RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, "0", 0)
                            End If
                        Else
                            RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, "0", 0)
                        End If
                    Else
                        If Len(strCodigo) = 0 Then strCodigo = "0"
                        RsProv = RetornaRsProvDescFilter(RsProv, strCodigo, "0", 0)
                    End If
                Else
                    RsProv = RetornaRsProvDescFilter(RsProv, "0", "0", 0)
                End If

                CarregaBuscaProvDescGeralTotal = RsProv
            Case 2
                'Caso seja empresa específica
                strQuery = MontaStringViewProvDescCase2("VwProvDescGeralTotal", strNumCap, lngEmpresa, strCodigo, strWhereAux, strWHERE)
                rsAux = PRDSRV.LoadSqlRecordset(strQuery.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

                If rsAux.EOF Then
                    'Caso nao encontrou nada pega com a 0 na capacitação
                    strQuery = MontaStringViewProvDescCase2("VwProvDescGeralTotal", "", lngEmpresa, strCodigo, strWhereAux, strWHERE)
                    rsAux = PRDSRV.LoadSqlRecordset(strQuery.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

                    If rsAux.EOF Then
                        strQuery = MontaStringViewProvDescCase2("VwProvDescGeralTotal", "", 0, strCodigo, strWhereAux, strWHERE)
                        rsAux = PRDSRV.LoadSqlRecordset(strQuery.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
                    End If
                End If

                CarregaBuscaProvDescGeralTotal = rsAux
            Case 3
                'Caso tenha capacitação específica
                '---------------------------------------------------------
                'Verifica se abrange uma especifica e todas as empresas
                strQuery = MontaStringViewProvDescCase3("VwProvDescGeralTotal", strNumCap, lngEmpresa, strCodigo, strWhereAux, strWHERE)
                rsAux = PRDSRV.LoadSqlRecordset(strQuery.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
                If rsAux.EOF Then
                    strQuery = MontaStringViewProvDescCase3("VwProvDescGeralTotal", "", lngEmpresa, strCodigo, strWhereAux, strWHERE)
                    rsAux = PRDSRV.LoadSqlRecordset(strQuery.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

                    If rsAux.EOF Then
                        strQuery = MontaStringViewProvDescCase3("VwProvDescGeralTotal", "", 0, strCodigo, strWhereAux, strWHERE)
                        rsAux = PRDSRV.LoadSqlRecordset(strQuery.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
                    End If
                End If

                CarregaBuscaProvDescGeralTotal = rsAux
            Case 4
                'Caso tenha capacitação específica e empresa 0 (Todos empresa)
                '----------------------------------------------------------
                strQuery = MontaStringViewProvDescCase4("VwProvDescGeralTotal", "0", 0, strCodigo, strWhereAux, strWHERE)
                rsAux = PRDSRV.LoadSqlRecordset(strQuery.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
                CarregaBuscaProvDescGeralTotal = rsAux
                CarregaBuscaProvDescGeralTotal = rsAux
        End Select
    End Function

#End Region

#Region " ROTINAS PARA MONTAGEM DE WHERE  "
    '***************************************************************************
    ' Dt. Codificação: 11/04/2013
    '
    ' Descrição.....: Monta string do where para utilizar nas buscas do proventos e descontos (Ex. CarregaBuscaProvDesc())
    '
    ' @Params bool blnInformativa - Informação de se deve ou não trazer os proventos e descontos informativos.
    '***************************************************************************
    Private Function MontaStringWhereViewProvDesc(blnAtivo As Boolean, blnRescisao As Boolean, blnFerias As Boolean, strTipoProvDesc As String, blnProvDescFixo As Boolean, blnInformativa As Boolean) As String
        Dim strWHERE As String = "", strAuxWHERE As String = ""

        Try
            'Todos ativos?
            If blnAtivo Then
                strAuxWHERE = " WHERE "
                strWHERE = strAuxWHERE & " AtInat_PD = 0 "
            End If
            'Somente rescisao
            If Not blnRescisao Then
                strAuxWHERE = RetornaWhereAnd(strAuxWHERE)
                strWHERE = strWHERE & strAuxWHERE & " Rescisao_PD = 1 "
            End If
            'Somente férias
            If Not blnFerias Then
                strAuxWHERE = RetornaWhereAnd(strAuxWHERE)
                strWHERE = strWHERE & strAuxWHERE & " Ferias_PD = 1 "
            End If
            'Tipo P ou D
            If strTipoProvDesc <> "" Then
                strAuxWHERE = RetornaWhereAnd(strAuxWHERE)
                strWHERE = strWHERE & strAuxWHERE & " Tipo_PD = " & " '" & Replace(strTipoProvDesc, "'", "''") & "'"
            End If
            'Somente fixo
            If blnProvDescFixo Then
                strAuxWHERE = RetornaWhereAnd(strAuxWHERE)
                strWHERE = strWHERE & strAuxWHERE & " Fixo_PD <> 0 "
            End If
            'Informativos ?
            If Not blnInformativa Then
                strAuxWHERE = RetornaWhereAnd(strAuxWHERE)
                strWHERE = strWHERE & strAuxWHERE & " Tipo_PD NOT IN ('I','T')"
            End If

            MontaStringWhereViewProvDesc = strWHERE
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region " ROTINAS PARA VERIFICAÇÃO DE PROVENTO/DESCONTO ATIVO "

    '********************************************************************************
    ' DATA CODIFICAÇÃO....: 07/02/2013
    ' OBJETIVO............: Função genérica para verificar existência
    ' PARAMETROS..........: @codigoProvDesc INT : código do provento ou desconto
    '                       @codigoEmpresa INT : código da empresa que será verificado, gera um filtro no select
    '                       @NumeroCapacitacao INt : número da capacitação que será verificado
    ' RETORNO ............: Boolean - True indicando que existe o prov/desc para o cod_empresa e Ativo=0. Caso  não traga nada, será FALSE
    ' OBSERVACAO..........: Ver tbm ProvDesc.Existe ???
    '********************************************************************************
    Public Function ExisteProvDescAtivo(codigoProvDesc As Integer, codigoEmpresa As Integer, NumeroCapacitacao As Integer) As Boolean
        Try
            Dim sql As String
            Dim PRDSRV As New ProvDesc

            sql = "SELECT CodProvDesc_PD " & vbNewLine &
                "FROM   VwProvDesc " & vbNewLine & String.Format("WHERE  CodProvDesc_PD = {0} ", codigoProvDesc) & vbNewLine &
                      String.Format("       AND CodEmp_PDEmp = {0} ", codigoEmpresa) & vbNewLine &
                      String.Format("       AND (NumCapRH_PDFunc = {0} OR NumCapRH_PDFunc = 0) ", NumeroCapacitacao) & vbNewLine &
                "       AND AtInat_PD = 0"
            PRDSRV.loadDefaultView(sql)
            ExisteProvDescAtivo = (PRDSRV.RowCount > 0)

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region " ROTINAS DE MONTAGEM DE STRING "
    '*************************************************************************************************************
    'DATA...........: OUTUBRO/2005
    'DESCRIÇÃO......: Monta string para buscar opção 1
    '************************************************************************************************************
    Private Function MontaStringViewProvDescCase1(strView As String, strCodigo As String, strWhereAux As String, strWHERE As String) As StringBuilder
        Dim strAuxBRWHERE As New StringBuilder
        Dim strAuxWHERE As String = ""
        Dim strQuery As String = ""

        Try
            strQuery = ""
            strAuxWHERE = ""

            If strWHERE <> "" Then
                strAuxWHERE = "AND"
            End If

            If Len(strCodigo) > 0 Then
                strAuxWHERE = RetornaWhereAnd(strAuxWHERE)
                strWHERE = strWHERE & strAuxWHERE & " CodProvDesc_PD IN (" & strCodigo & ")"
            End If

            If strWHERE <> "" Then
                strQuery = strQuery & strWHERE
            End If
            If strWhereAux <> "" Then
                strAuxWHERE = RetornaWhereAnd(strQuery)
                strQuery = strQuery & strAuxWHERE & strWhereAux
            End If

            With strAuxBRWHERE
                .AppendLine("SELECT *, CASE " & strView & ".Tipo_PD WHEN 'P' THEN 'P - Provento' WHEN 'D' THEN 'D - Desconto' ELSE 'I - Informativa' END as Tipo ")
                .AppendLine("FROM " & strView)
                .AppendLine("LEFT JOIN CAP ON " & strView & ".Cap_PD = CAP.Codigo_cger ")
                If strQuery <> "" Then .AppendLine(strQuery)
                .AppendLine(" ORDER BY " & strView & ".CodProvDesc_PD ")
            End With

            MontaStringViewProvDescCase1 = strAuxBRWHERE
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
