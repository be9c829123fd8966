' Looks up the users who can approve pending order items for the Empresa/Obra pairs given in
' empresaObra and returns them as one Usuarios collection. The public method builds up to two
' DISTINCT selects on separate Usuarios instances. One goes through the material approval and temp
' quote item tables, the other through the service ones. Each is joined to Pedidos, the user's
' UsrLot row and department, and the pairs produced by fn_ListEmpObr. The generated SQL is
' combined with UNION in a StringBuilder, sorted by name and loaded into the material instance,
' with LiteralDataPedido quoting the date bounds for both branches.
#Region " Imports Area "

Imports Microsoft.VisualBasic
Imports System
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DataHelper
Imports Talledex.UAU.DAL.DBConvert
Imports Talledex.UAU.Seguranca
Imports System.Data.SqlClient
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.Dal.Contracts

#End Region
Partial Public Class GerAprovacao
    Inherits DtoAprovacao
    Implements System.IDisposable

#Region " Methods "

    ''' <summary>
    ''' Each of tipoPedidoMaterial and tipoPedidoServico enables its branch only when it is not
    ''' blank. When both are blank, no SQL is run and an unloaded Usuarios is returned. categoria
    ''' and the Estagio_temp filter apply to the material branch only.
    ''' </summary>
    Public Function ConsultarUsuariosAprovacoesPedidosPorObra(empresaObra As String, Optional tipoPedidoMaterial As String = "", Optional tipoPedidoServico As String = "", Optional categoria As String = "", Optional pedidosNaoCotados As Boolean = False, Optional ByVal dataInicialPedido As String = "", Optional ByVal dataFinalPedido As String = "") As Usuarios
        ' oUsuarioMat builds the material branch and also receives the final combined result,
        ' while oUsuarioServ only supplies the service branch's SQL text.
        Dim oUsuarioMat As New Talledex.UAU.Repositorio.Usuarios()
        Dim oUsuarioServ As New Talledex.UAU.Repositorio.Usuarios()
        ' These three instances only provide torn-off where parameters for their columns. The
        ' conditions are added to the users' queries, which reach those tables through the joins.
        Dim oItemCot As New ItensCot_temp()
        Dim oItemCotServico As New ItensCotServ_temp()
        Dim oPedido As New Pedidos()
        Dim pWhere As WhereParameter
        Dim sbUnion As New StringBuilder

        Try

            If Trim(tipoPedidoMaterial) <> String.Empty Then
                With oUsuarioMat
                    ' Distinct keeps one row per approver and department even when that approver
                    ' matches many items.
                    .Query.Distinct = True
                    .Query.AddResultColumn("Login_usr")
                    .Query.AddResultColumn("Nome_usr")
                    .Query.AddResultColumn("Cod_cad")
                    .Query.AddResultColumn("Descr_cad")

                    .Joins.Add("AprovacaoPedMat", JoinParameter.enumJoinType.Inner)
                    .Joins("AprovacaoPedMat").Login_usr.JoinColumn = "UsrAprov_ApPedM"
                    .Joins.Add("ItensCot_temp", JoinParameter.enumJoinType.Inner)
                    ' A temp quote item matches an approval row only when all five keys agree,
                    ' which ties each approval to a single order item.
                    .Joins("ItensCot_temp").AddJoinCondition(.Joins("AprovacaoPedMat"), AprovacaoPedMat.Parameters.Empresa_ApPedM, WhereParameter.Operand.Igual).JoinColumn = "Empresa_temp"
                    .Joins("ItensCot_temp").AddJoinCondition(.Joins("AprovacaoPedMat"), AprovacaoPedMat.Parameters.Obra_ApPedM, WhereParameter.Operand.Igual).JoinColumn = "Obra_temp"
                    .Joins("ItensCot_temp").AddJoinCondition(.Joins("AprovacaoPedMat"), AprovacaoPedMat.Parameters.Insumo_ApPedM, WhereParameter.Operand.Igual).JoinColumn = "Insumo_temp"
                    .Joins("ItensCot_temp").AddJoinCondition(.Joins("AprovacaoPedMat"), AprovacaoPedMat.Parameters.NumPedido_ApPedM, WhereParameter.Operand.Igual).JoinColumn = "NumPedido_temp"
                    .Joins("ItensCot_temp").AddJoinCondition(.Joins("AprovacaoPedMat"), AprovacaoPedMat.Parameters.ItemPed_ApPedM, WhereParameter.Operand.Igual).JoinColumn = "ItemPed_Temp"

                    .Joins.Add("Pedidos", JoinParameter.enumJoinType.Inner)
                    .Joins("Pedidos").AddJoinCondition(.Joins("ItensCot_temp"), ItensCot_temp.Parameters.Empresa_temp, WhereParameter.Operand.Igual).JoinColumn = "Empresa_ped"
                    .Joins("Pedidos").AddJoinCondition(.Joins("ItensCot_temp"), ItensCot_temp.Parameters.Obra_temp, WhereParameter.Operand.Igual).JoinColumn = "Obra_ped"
                    .Joins("Pedidos").AddJoinCondition(.Joins("ItensCot_temp"), ItensCot_temp.Parameters.NumPedido_temp, WhereParameter.Operand.Igual).JoinColumn = "Cod_ped"

                    ' Left outer joins keep approvers with no UsrLot row or an unmatched
                    ' department; for them Cod_cad and Descr_cad come back null.
                    .Joins.Add("UsrLot", JoinParameter.enumJoinType.LeftOuter)
                    .Joins("UsrLot").Login_usr.JoinColumn = "User_ul"

                    .Joins.Add("Departamentos", JoinParameter.enumJoinType.LeftOuter)
                    .Joins("Departamentos").AddJoinCondition(.Joins("UsrLot"), UsrLot.Parameters.Depto_ul, WhereParameter.Operand.Igual).JoinColumn = "Cod_cad"

                    ' The function call is added as a derived table. Quotes in empresaObra are
                    ' doubled because the text is concatenated into the SQL. Only items whose
                    ' Empresa and Obra match a returned pair are kept.
                    .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')", "EmpObras", JoinParameter.enumJoinType.Inner, True)
                    .Joins("EmpObras").AddJoinCondition(.Joins("Itenscot_temp"), ItensCot_temp.Parameters.Empresa_temp, WhereParameter.Operand.Igual).JoinColumn = "Empresa"
                    .Joins("EmpObras").AddJoinCondition(.Joins("Itenscot_temp"), ItensCot_temp.Parameters.Obra_temp, WhereParameter.Operand.Igual).JoinColumn = "Obra"

                    ' With pedidosNaoCotados, only items whose Cotacao_temp equals 0 are kept, and
                    ' a null Cotacao_temp does not match here, unlike the service branch below.
                    If pedidosNaoCotados = True Then
                        pWhere = oItemCot.Where.TearOff.Cotacao_temp
                        ' With UseParameter off, the value goes into the SQL as written, which is
                        ' why string values in this method are quoted and escaped by hand.
                        pWhere.UseParameter = False
                        pWhere.Operator = WhereParameter.Operand.Igual
                        pWhere.Value = 0
                        .Query.AddWhereParemeter(pWhere)
                    End If

                    ' The date range is applied only when both ends are given, so a single bound
                    ' is ignored. Both ends are inclusive.
                    If dataInicialPedido <> "" And dataFinalPedido <> "" Then
                        pWhere = oPedido.Where.TearOff.DtPedido_ped
                        pWhere.UseParameter = False
                        pWhere.Operator = WhereParameter.Operand.Maior_Igual
                        pWhere.Value = LiteralDataPedido(dataInicialPedido)
                        .Query.AddWhereParemeter(pWhere)

                        pWhere = oPedido.Where.TearOff.DtPedido_ped
                        pWhere.UseParameter = False
                        pWhere.Operator = WhereParameter.Operand.Menor_Igual
                        pWhere.Value = LiteralDataPedido(dataFinalPedido)
                        .Query.AddWhereParemeter(pWhere)
                    End If

                    ' Excluded items are skipped, as are items whose Cotada_temp is 2.
                    pWhere = oItemCot.Where.TearOff.Excluido_temp
                    pWhere.UseParameter = False
                    pWhere.Operator = WhereParameter.Operand.Igual
                    pWhere.Value = 0
                    .Query.AddWhereParemeter(pWhere)

                    pWhere = oItemCot.Where.TearOff.Cotada_temp
                    pWhere.UseParameter = False
                    pWhere.Operator = WhereParameter.Operand.Diferente
                    pWhere.Value = 2
                    .Query.AddWhereParemeter(pWhere)

                    ' Only material items in Estagio_temp 6 or 7 qualify, and Tipo_ped must be one
                    ' of the values in tipoPedidoMaterial.
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Estagio_temp", SqlDbType.Int, WhereParameter.Operand.IN_, "6,7")
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Tipo_ped", SqlDbType.Int, WhereParameter.Operand.IN_LIST, tipoPedidoMaterial)

                    If Trim(categoria) <> String.Empty Then
                        pWhere = oItemCot.Where.TearOff.Categ_temp
                        pWhere.UseParameter = False
                        pWhere.Operator = WhereParameter.Operand.Igual
                        ' Quoted by hand with inner quotes doubled, so O'X becomes 'O''X'.
                        pWhere.Value = "'" & Replace(categoria, "'", "''") & "'"
                        .Query.AddWhereParemeter(pWhere)
                    End If

                End With
                ' The material SQL is only generated here, not run, so it can be combined with the
                ' service SQL.
                sbUnion.AppendLine(oUsuarioMat.Query.GenerateSQL("AND"))
            End If

            ' UNION is written only when both branches exist. It also drops rows produced by both
            ' branches, so an approver of material and service items appears once per department.
            If (Trim(tipoPedidoMaterial) <> String.Empty And Trim(tipoPedidoServico) <> String.Empty) Then
                sbUnion.AppendLine(" UNION ")
            End If

            If Trim(tipoPedidoServico) <> String.Empty Then
                With oUsuarioServ
                    .Query.Distinct = True
                    .Query.AddResultColumn("Login_usr")
                    .Query.AddResultColumn("Nome_usr")
                    .Query.AddResultColumn("Cod_cad")
                    .Query.AddResultColumn("Descr_cad")

                    .Joins.Add("AprovacaoPedServ", JoinParameter.enumJoinType.Inner)
                    .Joins("AprovacaoPedServ").Login_usr.JoinColumn = "UsrAprov_ApPedS"
                    .Joins.Add("ItensCotServ_temp", JoinParameter.enumJoinType.Inner)
                    .Joins("ItensCotServ_temp").AddJoinCondition(.Joins("AprovacaoPedServ"), AprovacaoPedServ.Parameters.Empresa_ApPedS, WhereParameter.Operand.Igual).JoinColumn = "Empresa_ServTemp"
                    .Joins("ItensCotServ_temp").AddJoinCondition(.Joins("AprovacaoPedServ"), AprovacaoPedServ.Parameters.Obra_ApPedS, WhereParameter.Operand.Igual).JoinColumn = "Obra_ServTemp"
                    .Joins("ItensCotServ_temp").AddJoinCondition(.Joins("AprovacaoPedServ"), AprovacaoPedServ.Parameters.Serv_ApPedS, WhereParameter.Operand.Igual).JoinColumn = "Serv_ServTemp"
                    .Joins("ItensCotServ_temp").AddJoinCondition(.Joins("AprovacaoPedServ"), AprovacaoPedServ.Parameters.NumPedido_ApPedS, WhereParameter.Operand.Igual).JoinColumn = "NumPedido_ServTemp"

                    .Joins.Add("Pedidos", JoinParameter.enumJoinType.Inner)
                    .Joins("Pedidos").AddJoinCondition(.Joins("ItensCotServ_temp"), ItensCotServ_temp.Parameters.Empresa_ServTemp, WhereParameter.Operand.Igual).JoinColumn = "Empresa_ped"
                    .Joins("Pedidos").AddJoinCondition(.Joins("ItensCotServ_temp"), ItensCotServ_temp.Parameters.Obra_ServTemp, WhereParameter.Operand.Igual).JoinColumn = "Obra_ped"
                    .Joins("Pedidos").AddJoinCondition(.Joins("ItensCotServ_temp"), ItensCotServ_temp.Parameters.NumPedido_ServTemp, WhereParameter.Operand.Igual).JoinColumn = "Cod_ped"

                    .Joins.Add("UsrLot", JoinParameter.enumJoinType.LeftOuter)
                    .Joins("UsrLot").Login_usr.JoinColumn = "User_ul"

                    .Joins.Add("Departamentos", JoinParameter.enumJoinType.LeftOuter)
                    .Joins("Departamentos").AddJoinCondition(.Joins("UsrLot"), UsrLot.Parameters.Depto_ul, WhereParameter.Operand.Igual).JoinColumn = "Cod_cad"

                    .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')", "EmpObras", JoinParameter.enumJoinType.Inner, True)
                    .Joins("EmpObras").AddJoinCondition(.Joins("ItensCotServ_temp"), ItensCotServ_temp.Parameters.Empresa_ServTemp, WhereParameter.Operand.Igual).JoinColumn = "Empresa"
                    .Joins("EmpObras").AddJoinCondition(.Joins("ItensCotServ_temp"), ItensCotServ_temp.Parameters.Obra_ServTemp, WhereParameter.Operand.Igual).JoinColumn = "Obra"


                    ' Here a null Cotacao_ServTemp also counts as not quoted.
                    If pedidosNaoCotados = True Then
                        pWhere = oItemCotServico.Where.TearOff.Cotacao_ServTemp
                        pWhere.UseParameter = False
                        pWhere.Operator = WhereParameter.Operand.IsNullOrEqual
                        pWhere.Value = 0
                        .Query.AddWhereParemeter(pWhere)
                    End If

                    If dataInicialPedido <> "" And dataFinalPedido <> "" Then
                        pWhere = oPedido.Where.TearOff.DtPedido_ped
                        pWhere.UseParameter = False
                        pWhere.Operator = WhereParameter.Operand.Maior_Igual
                        pWhere.Value = LiteralDataPedido(dataInicialPedido)
                        .Query.AddWhereParemeter(pWhere)

                        pWhere = oPedido.Where.TearOff.DtPedido_ped
                        pWhere.UseParameter = False
                        pWhere.Operator = WhereParameter.Operand.Menor_Igual
                        pWhere.Value = LiteralDataPedido(dataFinalPedido)
                        .Query.AddWhereParemeter(pWhere)
                    End If

                    pWhere = oItemCotServico.Where.TearOff.Excluido_Servtemp
                    pWhere.UseParameter = False
                    pWhere.Operator = WhereParameter.Operand.Igual
                    pWhere.Value = 0
                    .Query.AddWhereParemeter(pWhere)

                    pWhere = oItemCotServico.Where.TearOff.Cotada_ServTemp
                    pWhere.UseParameter = False
                    pWhere.Operator = WhereParameter.Operand.Diferente
                    pWhere.Value = 2
                    .Query.AddWhereParemeter(pWhere)

                    ' No stage filter is applied to services, and categoria is not used.
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Tipo_ped", SqlDbType.Int, WhereParameter.Operand.IN_LIST, tipoPedidoServico)
                End With
                sbUnion.AppendLine(oUsuarioServ.Query.GenerateSQL("AND"))
            End If

            ' The builder is empty only when both type arguments were blank; the unloaded material
            ' instance is returned so callers still get a Usuarios.
            If sbUnion.Length = 0 Then
                Return oUsuarioMat
            End If

            ' The union is wrapped in a derived table so that ORDER BY Nome_usr sorts the combined
            ' rows from both branches. It runs through oUsuarioMat, whose four result columns
            ' match both selects.
            oUsuarioMat.loadDefaultView("SELECT * FROM(" + sbUnion.ToString() + ") AS TAB ORDER BY Nome_usr")

            Return oUsuarioMat

        Catch exc As Exception
            ' Throw without an argument rethrows with the original stack trace, so no error is
            ' handled here.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Accepts text either bare or already wrapped in single quotes and returns one quoted literal.
    ''' For example, " 'X' " is trimmed to 'X', its outer quotes are removed to give X, and it is
    ''' rewrapped as 'X'. The length check keeps a lone quote from reaching Substring with a
    ''' negative length. Inner quotes are doubled, so O'X becomes 'O''X'.
    ''' </summary>
    Private Shared Function LiteralDataPedido(valor As String) As String
        Dim texto As String = valor.Trim()
        If texto.Length >= 2 AndAlso texto.StartsWith("'") AndAlso texto.EndsWith("'") Then
            texto = texto.Substring(1, texto.Length - 2)
        End If
        Return "'" & Replace(texto, "'", "''") & "'"
    End Function


#End Region



End Class
