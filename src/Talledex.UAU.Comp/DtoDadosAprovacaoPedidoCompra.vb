' Carries the key of one purchase-order item (company, site, input, order number and item number)
' and drives its approval. AprovarPedidoCompraMaterialMob finds the item and has
' PrepararDadosAprovacaoPedidoMaterial compute the required approval count into a new instance.
' ValidarAprovacaoPedidoMaterialMob then checks it, and inside the thread transaction the rows
' from PrepararListaDeAprovacoesDoUsuario are inserted and GravarConfirmacaoItemPedidoMaterial
' syncs the item's confirmation flag. The five key fields select the AprovacaoPedMat rows that
' every lookup, count and list method reads. Methods taking a DtoAprovacao cast it to this class,
' so callers must pass an instance of it. Other methods delete approval rows of unconfirmed items
' with SQL and decide whether approvals may be removed.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp.Aprovacao.Enumeradores
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB

''' <summary>
''' AutoDual makes COM generate a dual interface from the public members, so renaming, reordering or
''' retyping them changes what COM callers bind to.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> Public Class DtoDadosAprovacaoPedidoCompra

    Inherits DtoAprovacao
    Implements IDisposable

#Region "Propriedades"

    ''' <summary>
    ''' Int16 item number; assigning an Integer above 32767, as PrepararDadosAprovacaoPedidoMaterial
    ''' does from itemPed, raises an overflow.
    ''' </summary>
    Private _ItemDoPedido As Int16
	Private _Insumo As String
	Private _NumeroDoPedido As Integer
	''' <summary>
	''' Quantity times budget unit price, rounded to two decimals by
	''' PrepararDadosAprovacaoPedidoMaterial, which replaces zero with 0.01.
	''' </summary>
	Private _ValorPedidoMaterial As Double
	''' <summary>
	''' Read from PercExtrapolado_temp, or 0 when that column is null; a value above 0 also makes
	''' the fallback approval count use the extrapolated setting.
	''' </summary>
	Private _PercExtrapolado As Double
	''' <summary>
	''' Read from ValorExtrapolado_temp, or 0 when null; used instead of the percentage when the
	''' structure's ValidaPor_EstAp is 0.
	''' </summary>
	Private _ValorExtrapolado As Double

	Property ItemDoPedido As Int16
		Get
			Return _ItemDoPedido
		End Get
	Set(value As Int16)
			_ItemDoPedido = value
		End Set
	End Property

	Property Insumo As String
		Get
			Return _Insumo
		End Get
	Set(value As String)
			_Insumo = value
		End Set
	End Property

	Property NumeroDoPedido As Integer
		Get
			Return _NumeroDoPedido
		End Get
	Set(value As Integer)
			_NumeroDoPedido = value
		End Set
	End Property

	Property ValorPedidoMaterial As Double
		Get
			Return _ValorPedidoMaterial
		End Get
	Set(value As Double)
			_ValorPedidoMaterial = value
		End Set
	End Property

	Property PercExtrapolado As Double
		Get
			Return _PercExtrapolado
		End Get
		Set(value As Double)
			_PercExtrapolado = value
		End Set
	End Property

	Property ValorExtrapolado As Double
		Get
			Return _ValorExtrapolado
		End Get
		Set(value As Double)
			_ValorExtrapolado = value
		End Set
	End Property
#End Region

#Region "Métodos/Funções"

	''' <summary>
	''' Faz a consulta dos usuários aprovadores por departamento
	''' </summary>
	''' <param name="dadosAprovacao">Dados necessários para aprovação</param>
	''' <param name="EmpresaAprovacao">Configurações de aprovação da empresa</param>
	''' <returns>Lista de dados de aprovação</returns>
	Function ListarEstruturaDeAprovacao(ByVal dadosAprovacao As DtoDadosAprovacaoPedidoCompra,
										ByVal EmpresaAprovacao As Talledex.UAU.Repositorio.AprovEmpresa) As List(Of DtoDepartamento)
		' One DtoDepartamento is added per department row, in the order the table returns them, so
		' list order follows those rows.
		Dim ls As New List(Of DtoDepartamento)

		' The department table is read like a cursor: GetColumn reads the current row and MoveNext
		' advances, so the loop runs exactly RowCount times.
		Dim TabApEmpDep As Talledex.UAU.Repositorio.AprovEmpDepartamento = Me.ConsultarDepartamentoDeAprovacao(EmpresaAprovacao.GetInfoData())

		Dim cont As Integer = TabApEmpDep.RowCount
		For i As Integer = 1 To cont
			Dim objDtoDepartamento As New DtoDepartamento
			With objDtoDepartamento
				.OrdemAprovacao = TabApEmpDep.GetColumn("Sequencia_ApEmpDep")
                .CodigoDepartamento = TabApEmpDep.GetColumn("CodDep_ApEmpDep")
                ' Company code comes from the company setting, not from the department row.
                .CodigoEmpresa = EmpresaAprovacao.Empresa_ApEmp
                .Departamento = TabApEmpDep.GetColumn("Descr_cad")
                ' The sequence flag is read from the company setting's current row, so every
                ' department in the list gets the same value.
                .IsSequencia = EmpresaAprovacao.GetColumn("ControlarSeq_ApEmp")
                ' Returns the login that already approved this item for the department, or an
                ' empty string when nobody has.
                Dim usuarioAprovacao As String = RecuperarUsuarioDaAprovacao(dadosAprovacao, .CodigoDepartamento)

				' Compares case-insensitively against departments already added, so only earlier
				' entries in the list are seen.
				Dim listaUsuarios As List(Of DtoDepartamento) = ls.Where(Function(u) UCase(u.UsuarioAprovacao) = UCase(usuarioAprovacao)).Select(Function(u) u).ToList
				' Without sequence control, a user who already appears earlier is blanked on later
				' departments. Example: departments A then B, both approved by "maria",
				' IsSequencia False: A keeps "maria", B gets "". With sequence control both keep
				' the login.
				.UsuarioAprovacao = If(listaUsuarios.Count > 0 And .IsSequencia = False, String.Empty, usuarioAprovacao)
			End With
			ls.Add(objDtoDepartamento)
			TabApEmpDep.MoveNext()
		Next
		Return ls
	End Function

	''' <summary>
	''' Same list as ListarEstruturaDeAprovacao, but departments and roles come from the value band
	''' that contains the requested value, and each entry carries a role.
	''' </summary>
	Function ListarEstruturaDeAprovacaoPorFaixaValor(ByVal dadosAprovacao As DtoDadosAprovacaoPedidoCompra,
													 ByVal EmpresaAprovacao As Talledex.UAU.Repositorio.AprovEmpresa) As List(Of DtoDepartamento)
		Try
			Dim ls As New List(Of DtoDepartamento)

			Dim valorSolicitado As Double
			' For extrapolated-order approval the value is taken from the approval structure's
			' setting; any other type uses the order value.
			If (EmpresaAprovacao.Tipo_ApEmp = EnTipoAprovacaoDepto.PedidoExtrapolado) Then
				Dim estAap As Talledex.UAU.Repositorio.EstruturaAprovacao =
					ConsultarEstruturaDeValorAprovacaoPorChave(EmpresaAprovacao.NumEstruturaAprovacao_ApEmp)
				' ValidaPor_EstAp 0 selects the extrapolated amount, with 0 replaced by 0.01. Any
				' other value selects the percentage, which is passed on unchanged, even when it
				' is 0.
				If estAap.ValidaPor_EstAp = 0 Then
					valorSolicitado = dadosAprovacao.ValorExtrapolado
					If valorSolicitado = 0 Then
						valorSolicitado = 0.01
					End If
				Else
					valorSolicitado = dadosAprovacao.PercExtrapolado
				End If
			Else
				' Order value; 0 becomes 0.01, so a 0 never reaches the band query.
				valorSolicitado = dadosAprovacao.ValorPedidoMaterial
				If valorSolicitado = 0 Then
					valorSolicitado = 0.01
				End If
			End If

			' Writes the chosen value back into the caller's object, so the caller sees which
			' amount picked the band.
			dadosAprovacao.ValorSolicitado = valorSolicitado

			' Only the band matching valorSolicitado is returned; its rows drive the loop below
			' the same way as the plain department table.
			Dim TabFaixaApDep As Talledex.UAU.Repositorio.FaixaAprovDepartamento = Me.ConsultarDepartamentoDeAprovacaoPorFaixaValor(EmpresaAprovacao.GetInfoData, valorSolicitado)

			Dim cont As Integer = TabFaixaApDep.RowCount
			For i As Integer = 1 To cont
				Dim objDtoDepartamento As New DtoDepartamento
				With objDtoDepartamento
					' Here the company code comes from each band row, unlike the plain structure
					' list.
					.CodigoEmpresa = TabFaixaApDep.GetColumn("Empresa_ApEmp")
					.OrdemAprovacao = TabFaixaApDep.GetColumn("Sequencia_fApDep")
					.CodigoDepartamento = TabFaixaApDep.GetColumn("CodigoDepartamento")
					.Departamento = TabFaixaApDep.GetColumn("DescDepartamento")
					.CodigoCargo = TabFaixaApDep.GetColumn("CodigoCargo")
					.DescricaoCargo = TabFaixaApDep.GetColumn("DescCargo")
					.IsSequencia = EmpresaAprovacao.GetColumn("ControlarSeq_ApEmp")

					' Passing the role narrows the lookup to approvals recorded for that
					' department and role.
					Dim usuarioAprovacao As String = RecuperarUsuarioDaAprovacao(dadosAprovacao, .CodigoDepartamento, .CodigoCargo)

					Dim listaUsuarios As List(Of DtoDepartamento) = ls.Where(Function(u) UCase(u.UsuarioAprovacao) = UCase(usuarioAprovacao)).Select(Function(u) u).ToList
					' Same blanking of repeated users as in ListarEstruturaDeAprovacao, applied to
					' department-role entries.
					.UsuarioAprovacao = If(listaUsuarios.Count > 0 And .IsSequencia = False, String.Empty, usuarioAprovacao)
				End With
				ls.Add(objDtoDepartamento)
				TabFaixaApDep.MoveNext()
			Next
			Return ls
		Catch ex As Exception
			Throw
		End Try
	End Function

    ''' <summary>
    ''' Recupera os usuários da aprovação de pedidos de compra pela MOB
    ''' </summary>
    ''' <param name="dadosAprovacao">Dados da aprovação</param>
    ''' <returns>Lista de usuários</returns>
    ''' <remarks></remarks>
    Function ListarUsuarioAprovacao(dadosAprovacao As DtoDadosAprovacaoPedidoCompra) As List(Of DtoDadosAprovacaoPedidoCompra)
        ' Returns one object per approval row recorded for the item; each holds only the five key
        ' columns of its row, not the approver or department.
        Dim ls As New List(Of DtoDadosAprovacaoPedidoCompra)

        Dim TabObra As New Talledex.UAU.Repositorio.AprovacaoPedMat

        ' All five key fields are set, so only approvals of this exact item match.
        With TabObra.Where
            .Empresa_ApPedM.Value = dadosAprovacao.CodigoDaEmpresa
            .Obra_ApPedM.Value = dadosAprovacao.CodigoDaObra
            .Insumo_ApPedM.Value = dadosAprovacao.Insumo
            .NumPedido_ApPedM.Value = dadosAprovacao.NumeroDoPedido
            .ItemPed_ApPedM.Value = dadosAprovacao.ItemDoPedido
        End With

        ' "AND" combines the Where values into one conjunction.
        TabObra.Query.Load("AND")

        ' The loaded rows are read from the first table of the entity's DataSet.
        Dim dt As DataTable = TabObra.GetDataSet().Tables(0)

        For Each row As DataRow In dt.Rows
            Dim u As New DtoDadosAprovacaoPedidoCompra

            u.CodigoDaEmpresa = row("Empresa_ApPedM")
            u.CodigoDaObra = row("Obra_ApPedM")
            u.Insumo = row("Insumo_ApPedM")
            u.NumeroDoPedido = row("NumPedido_ApPedM")
            u.ItemDoPedido = row("ItemPed_ApPedM")

            ls.Add(u)
        Next

        Return ls
    End Function

	''' <summary>
	''' Função que traz pelo códdigo do departamente, o nome do usuário que aprovou o mesmo departamente
	''' </summary>
	Function RecuperarUsuarioDaAprovacao(ByVal dadosAprovacao As DtoAprovacao,
										 ByVal codigoDepto As String, Optional codigoDoCargo As String = "") As String


		' Precondition: dadosAprovacao must be a DtoDadosAprovacaoPedidoCompra at runtime; each
		' CType below throws InvalidCastException otherwise.
		Dim TabAprovacao As New Talledex.UAU.Repositorio.AprovacaoPedMat
		Dim UsrAprov As String = String.Empty
		With TabAprovacao
			With .Where
				.Empresa_ApPedM.Value = dadosAprovacao.CodigoDaEmpresa
				.Obra_ApPedM.Value = CType(dadosAprovacao, DtoDadosAprovacaoPedidoCompra).CodigoDaObra
				.Insumo_ApPedM.Value = CType(dadosAprovacao, DtoDadosAprovacaoPedidoCompra).Insumo
				.NumPedido_ApPedM.Value = CType(dadosAprovacao, DtoDadosAprovacaoPedidoCompra).NumeroDoPedido
				.ItemPed_ApPedM.Value = CType(dadosAprovacao, DtoDadosAprovacaoPedidoCompra).ItemDoPedido
				.CodDep_ApPedM.Value = codigoDepto
                ' A blank or spaces-only role adds no role filter, so an approval under any role
                ' of that department matches.
                If (Trim(codigoDoCargo) <> "") Then
                    .CodCargo_ApPedM.Value = codigoDoCargo
                End If
            End With
			.Query.Load("AND")
			' With several matching rows the user of the current first row is returned; with none
			' the result stays empty.
			If .RowCount > 0 Then
				UsrAprov = .UsrAprov_ApPedM
			End If
		End With

		Return UsrAprov

	End Function

	''' <summary>
	''' Deletes approval rows of every unconfirmed item (Confirmado_temp = 0) of the company on
	''' orders whose Tipo_ped is not 8, except where one of the NOT EXISTS conditions below finds a
	''' row.
	''' </summary>
	Sub ExcluirAprovacaoNaoConcluida(ByVal codigoEmpresa As Integer, ByVal resultado As ResultadoExecucao, Optional tipoPedido As Byte = 0)
		Try
			Dim dbProcs As New SqlClientEntity
			Dim strSQL As String = String.Empty
			' T-SQL DELETE with a second FROM: the joins only select rows, and only
			' AprovacaoPedMat rows are removed. The item join matches on all five key columns.
			strSQL = "DELETE FROM AprovacaoPedMat
                     FROM AprovacaoPedMat
                     INNER JOIN Pedidos AS p
                        ON AprovacaoPedMat.Empresa_ApPedM = p.Empresa_ped
                       AND AprovacaoPedMat.Obra_ApPedM = p.Obra_ped
                       AND AprovacaoPedMat.NumPedido_ApPedM = p.cod_ped
                       AND p.Tipo_ped <> 8
                     INNER JOIN ItensCot_temp ON  ItensCot_temp.Empresa_temp = AprovacaoPedMat.Empresa_ApPedM 
                     AND ItensCot_temp.Obra_temp = AprovacaoPedMat.Obra_ApPedM
                     AND ItensCot_temp.Insumo_temp = AprovacaoPedMat.Insumo_ApPedM
                     AND ItensCot_temp.NumPedido_temp = AprovacaoPedMat.NumPedido_ApPedM
                     AND ItensCot_temp.ItemPed_Temp = AprovacaoPedMat.ItemPed_ApPedM "

			' These conditions are appended to the ItensCot_temp join, before the WHERE. Rows are
			' kept when the site has an AprovEmpresa row of type 1, or an ObraAprovacoes row with
			' NumAprovItemPedido_oa of 0 or more.
			strSQL &= " AND NOT EXISTS ( SELECT NULL FROM AprovEmpresa WHERE Empresa_ApEmp = AprovacaoPedMat.Empresa_ApPedM AND Obra_ApEmp = AprovacaoPedMat.Obra_ApPedM AND Tipo_ApEmp = 1 ) "
			strSQL &= " AND NOT EXISTS ( SELECT NULL FROM ObraAprovacoes WHERE Empresa_oa = AprovacaoPedMat.Empresa_ApPedM AND Obra_oa = AprovacaoPedMat.Obra_ApPedM AND NumAprovItemPedido_oa >= 0 ) "
			' These four keep rows only for items with a non-zero PercExtrapolado_temp: a company
			' setting 'WAprovacaoPedidoExtrapolado' above 0, a company-wide or site AprovEmpresa
			' row of type 6, or a site NumAprovItemExtrapolado_oa of 0 or more.
			strSQL &= " AND NOT EXISTS ( SELECT NULL FROM ConfigEmpresas WHERE CodEmp_cfg = AprovacaoPedMat.Empresa_ApPedM AND Configuracao_cfg = 'WAprovacaoPedidoExtrapolado' AND Valor_cfg > 0 AND ISNULL(PercExtrapolado_temp, 0) <> 0) "
			strSQL &= " AND NOT EXISTS ( SELECT NULL FROM AprovEmpresa WHERE Empresa_ApEmp = AprovacaoPedMat.Empresa_ApPedM AND Obra_ApEmp IS NULL AND ISNULL(PercExtrapolado_temp, 0) <> 0 AND Tipo_ApEmp = 6) "
			strSQL &= " AND NOT EXISTS ( SELECT NULL FROM AprovEmpresa WHERE Empresa_ApEmp = AprovacaoPedMat.Empresa_ApPedM AND Obra_ApEmp = AprovacaoPedMat.Obra_ApPedM AND ISNULL(PercExtrapolado_temp, 0) <> 0 AND Tipo_ApEmp = 6) "
			strSQL &= " AND NOT EXISTS ( SELECT NULL FROM ObraAprovacoes WHERE Empresa_oa = AprovacaoPedMat.Empresa_ApPedM AND Obra_oa = AprovacaoPedMat.Obra_ApPedM  AND NumAprovItemExtrapolado_oa >= 0 AND ISNULL(PercExtrapolado_temp, 0) <> 0) "


			' codigoEmpresa is an Integer, so it is formatted into the SQL as a number.
			strSQL &= String.Format(" WHERE  ItensCot_temp.Empresa_temp = {0}  AND ItensCot_temp.Confirmado_temp = 0 ", codigoEmpresa)
			dbProcs.ExecuteSql(strSQL)

			' Sucesso is set only after ExecuteSql returns; an exception leaves it untouched and
			' is rethrown to the caller.
			resultado.Sucesso = True
		Catch ex As Exception
			Throw
		End Try
	End Sub



	''' <summary>
	''' Deletes approval rows only for unconfirmed items with a non-zero PercExtrapolado_temp, on
	''' any order type, unless the site has an AprovEmpresa row of type 6 or an ObraAprovacoes row
	''' with NumAprovItemExtrapolado_oa of 0 or more.
	''' </summary>
	Sub ExcluirAprovacaoNaoConcluidaExtrapolado(ByVal codigoEmpresa As Integer, ByVal resultado As ResultadoExecucao)
		Try
			Dim dbProcs As New SqlClientEntity
			Dim strSQL As String = String.Empty
			strSQL = "DELETE FROM AprovacaoPedMat
                     FROM AprovacaoPedMat
               INNER JOIN Pedidos AS p
                       ON AprovacaoPedMat.Empresa_ApPedM = p.Empresa_ped
                      AND AprovacaoPedMat.Obra_ApPedM = p.Obra_ped
                      AND AprovacaoPedMat.NumPedido_ApPedM = p.cod_ped
                     INNER JOIN ItensCot_temp ON  ItensCot_temp.Empresa_temp = AprovacaoPedMat.Empresa_ApPedM 
                     AND ItensCot_temp.Obra_temp = AprovacaoPedMat.Obra_ApPedM
                     AND ItensCot_temp.Insumo_temp = AprovacaoPedMat.Insumo_ApPedM
                     AND ItensCot_temp.NumPedido_temp = AprovacaoPedMat.NumPedido_ApPedM
                     AND ItensCot_temp.ItemPed_Temp = AprovacaoPedMat.ItemPed_ApPedM "

			strSQL &= " AND NOT EXISTS ( SELECT NULL FROM   AprovEmpresa WHERE  Empresa_ApEmp = AprovacaoPedMat.Empresa_ApPedM AND Obra_ApEmp = AprovacaoPedMat.Obra_ApPedM AND Tipo_ApEmp = 6 AND ISNULL(PercExtrapolado_temp, 0) <> 0) "
			strSQL &= " AND NOT EXISTS ( SELECT NULL FROM   ObraAprovacoes WHERE  Empresa_oa = AprovacaoPedMat.Empresa_ApPedM AND Obra_oa = AprovacaoPedMat.Obra_ApPedM AND NumAprovItemExtrapolado_oa >= 0) "

			strSQL &= String.Format(" WHERE  ItensCot_temp.Empresa_temp = {0}  AND ItensCot_temp.Confirmado_temp = 0 AND ISNULL(PercExtrapolado_temp, 0) <> 0", codigoEmpresa)
			dbProcs.ExecuteSql(strSQL)

			resultado.Sucesso = True
		Catch ex As Exception
			Throw
		End Try
	End Sub
	''' <summary>
	''' Same cleanup limited to one site. tipoPedido chooses between the normal and the
	''' advance-order rules and returns a new ResultadoExecucao instead of filling one.
	''' </summary>
	Function ExcluirAprovacaoNaoConcluidaPorObra(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, Optional ByVal tipoPedido As Byte = 0) As ResultadoExecucao
		Try
			Dim tabAprov As New AprovEmpresa
			Dim ret As New ResultadoExecucao
			Dim dbProcs As New SqlClientEntity
			' For advance orders the conditions below become EXISTS, so rows are deleted only
			' where the setting is present. For every other type they stay NOT EXISTS, so rows are
			' deleted only where it is absent.
			Dim condicao As String = " AND NOT EXISTS "
			If (tipoPedido = EnumTipoPedidoQIP.PedidoDeAdiantamento) Then
				condicao = " AND EXISTS "
			End If
			Dim strSQL As String = String.Empty
			' Advance orders include every Tipo_ped; other calls skip Tipo_ped 8. Single quotes in
			' codigoObra are doubled so the value stays inside its SQL string literal.
			strSQL = String.Format("DELETE FROM AprovacaoPedMat 
                    FROM AprovacaoPedMat
              INNER JOIN Pedidos AS p
                      ON AprovacaoPedMat.Empresa_ApPedM = p.Empresa_ped
                     AND AprovacaoPedMat.Obra_ApPedM = p.Obra_ped
                     AND AprovacaoPedMat.NumPedido_ApPedM = p.cod_ped
                      {0} 
                    INNER JOIN ItensCot_temp 
                    ON  ItensCot_temp.Empresa_temp = AprovacaoPedMat.Empresa_ApPedM 
                    AND ItensCot_temp.Obra_temp = AprovacaoPedMat.Obra_ApPedM  
                    AND ItensCot_temp.Insumo_temp = AprovacaoPedMat.Insumo_ApPedM 
                    AND ItensCot_temp.NumPedido_temp = AprovacaoPedMat.NumPedido_ApPedM 
                    AND ItensCot_temp.ItemPed_Temp = AprovacaoPedMat.ItemPed_ApPedM 
                    WHERE  ItensCot_temp.Empresa_temp = {1} 
                    AND ItensCot_temp.Obra_temp = '{2}'
                    AND ItensCot_temp.Confirmado_temp = 0 ", _
					 IIf(tipoPedido = EnumTipoPedidoQIP.PedidoDeAdiantamento, " ", " AND p.Tipo_ped <> 8"), codigoEmpresa, Replace(codigoObra, "'", "''"))
			' These clauses start with AND and are appended after the WHERE, so they narrow the
			' Confirmado_temp = 0 filter.
			If (tipoPedido = EnumTipoPedidoQIP.PedidoDeAdiantamento) Then
				strSQL &= String.Format("{0} ( SELECT NULL FROM ObraAprovacoes WHERE Empresa_oa = AprovacaoPedMat.Empresa_ApPedM AND Obra_oa = AprovacaoPedMat.Obra_ApPedM  AND NumAprovItemExtrapolado_oa >= 0 AND ISNULL(PercExtrapolado_temp, 0) <> 0) ", condicao)
				' For advance orders the AprovEmpresa condition is added only when the site has an
				' extrapolated-order approval row whose structure number is above 0. Example: no
				' such row, so only the ObraAprovacoes EXISTS test applies.
				tabAprov = ConsultarAprovacaoObra(CShort(codigoEmpresa), codigoObra, EnTipoAprovacaoDepto.PedidoExtrapolado)
				If (tabAprov.RowCount > 0 AndAlso tabAprov.NumEstruturaAprovacao_ApEmp > 0) Then
					strSQL &= String.Format("{0} ( SELECT NULL FROM AprovEmpresa WHERE Empresa_ApEmp = AprovacaoPedMat.Empresa_ApPedM AND Obra_ApEmp = AprovacaoPedMat.Obra_ApPedM AND  ISNULL(PercExtrapolado_temp, 0) <> 0 AND Tipo_ApEmp = 6) ", condicao)
				End If
			Else
				' Non-advance orders always get both NOT EXISTS tests, so approvals survive on
				' sites with an extrapolated-item count or a type-6 setting.
				strSQL &= String.Format("{0} ( SELECT NULL FROM ObraAprovacoes WHERE Empresa_oa = AprovacaoPedMat.Empresa_ApPedM AND Obra_oa = AprovacaoPedMat.Obra_ApPedM  AND NumAprovItemExtrapolado_oa >= 0 AND ISNULL(PercExtrapolado_temp, 0) <> 0) ", condicao)
				strSQL &= String.Format("{0} ( SELECT NULL FROM AprovEmpresa WHERE Empresa_ApEmp = AprovacaoPedMat.Empresa_ApPedM AND Obra_ApEmp = AprovacaoPedMat.Obra_ApPedM AND  ISNULL(PercExtrapolado_temp, 0) <> 0 AND Tipo_ApEmp = 6) ", condicao)
			End If
			dbProcs.ExecuteSql(strSQL)
			ret.Sucesso = True
			Return ret
		Catch ex As Exception
			Throw
		End Try
	End Function
    ''' <summary>
    ''' retornar a consulta
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="itemPedido"></param>
    ''' <param name="insumo"></param>
    ''' <param name="numeroPedido"></param>
    ''' <param name="usuario"></param>
    ''' <returns>Uma tabela temporária com os campos 'Data', 'Usuario', 'CodDepartamento', 'NumJustAprov' , 'DescDepartamento', 'CodCargo', e 'DescCargo'</returns>
    ''' <remarks></remarks>
    Function ConsultarAprovacaoPedidoMaterial(ByVal empresa As Integer,
                                              ByVal obra As String,
                                              ByVal itemPedido As Integer,
                                              ByVal insumo As String,
                                              ByVal numeroPedido As Integer,
                                              Optional ByVal usuario As String = "") As AprovacaoPedMat
        ' Loads every approval of the item with date, user, department, justification number and
        ' role. Each row can then be read through the aliases given here.
        Dim tabAprovacao As New AprovacaoPedMat

        Try
            With tabAprovacao
                .Query.AddResultColumn("DataAprov_ApPedM", "Data")
                .Query.AddResultColumn("UsrAprov_ApPedM", "Usuario")
                .Query.AddResultColumn("CodDep_ApPedM", "CodDepartamento")
                .Query.AddResultColumn("NumJusAprov_ApPedM", "NumJustAprov")
                ' Descr_cad is selected twice; the third argument picks the joined table, so the
                ' department and role descriptions get separate aliases.
                .Query.AddResultColumn("Descr_cad", "DescDepartamento", "Departamentos")
                .Query.AddResultColumn("CodCargo_ApPedM", "CodCargo")
                .Query.AddResultColumn("Descr_cad", "DescCargo", "Cargos")
                ' Num_Aprov is the alias that VerificaNecessidadeExclusaoAprovacoesPedido sorts on
                ' to find the latest approval.
                .Query.AddResultColumn("Num_ApPedM", "Num_Aprov")
                ' Constant 1 returned on every row under the alias Status_Conf.
                .Query.AddResultColumn("1", "Status_Conf")

                'Tabela de departamento
                .Joins.Add("Departamentos", JoinParameter.enumJoinType.LeftOuterJoin)
                ' Left outer joins keep approvals whose department or role code has no matching
                ' row; their descriptions come back null.
                .Joins("Departamentos").CodDep_ApPedM.JoinColumn = "Cod_cad"

                'Tabela de cargo
                .Joins.Add("Cargos", JoinParameter.enumJoinType.LeftOuterJoin)
                .Joins("Cargos").CodCargo_ApPedM.JoinColumn = "Cod_cad"

                'Clausula Where:
                .Where.Empresa_ApPedM.Value = empresa
                .Where.Obra_ApPedM.Value = obra
                .Where.ItemPed_ApPedM.Value = itemPedido
                .Where.Insumo_ApPedM.Value = insumo
                .Where.NumPedido_ApPedM.Value = numeroPedido

                ' A blank user loads all approvers. A given user limits the rows to that login,
                ' which is how ValidarAprovacaoPedidoMaterial detects a repeated approval.
                If Trim(usuario) <> "" Then
                    .Where.UsrAprov_ApPedM.Value = usuario
                End If

                .Query.Load("AND")
            End With

            Return tabAprovacao
        Catch ex As Exception
            Throw
        End Try
    End Function

	''' <summary>
	''' Counts every approval row of the item regardless of user, department or role; 0 when nothing
	''' is loaded.
	''' </summary>
	Function ConsultarTotalAprovacoesPedidoMaterial(ByVal empresa As Integer,
													  ByVal obra As String,
													  ByVal itemPedido As Integer,
													  ByVal insumo As String,
													  ByVal numeroPedido As Integer) As Integer
		Dim tabAprovacao As New AprovacaoPedMat
		Dim totAprov As Integer = 0
		Try
			With tabAprovacao
				' COUNT(*) returns a single row, so TotAprov is read from the first row.
				.Query.AddResultColumn("COUNT(*)", "TotAprov")

				'Clausula Where:
				.Where.Empresa_ApPedM.Value = empresa
				.Where.Obra_ApPedM.Value = obra
				.Where.ItemPed_ApPedM.Value = itemPedido
				.Where.Insumo_ApPedM.Value = insumo
				.Where.NumPedido_ApPedM.Value = numeroPedido

				.Query.Load("AND")
			End With

			If tabAprovacao.RowCount > 0 Then
				totAprov = tabAprovacao.GetColumn("TotAprov")
			End If

			Return totAprov
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Checks run in a fixed order, and the first failure returns Sucesso False with a message:
	''' item missing, item confirmed, user already approved, count already reached, then the
	''' lead-time check. The last three also set flagPedidoConfirmado to 1.
	''' </summary>
	Function ValidarAprovacaoPedidoMaterial(ByVal empresa As Integer, ByVal obra As String, ByVal insumo As String, ByVal numPedido As Integer,
											ByVal itemPedido As Integer, ByVal usuario As String, ByVal qtdeAprov As Integer,
											ByRef flagPedidoConfirmado As Byte, Optional ByRef questionarUsuario As Boolean = False) As ResultadoExecucao
		Try
			Dim tabAprovacao As New AprovacaoPedMat
			Dim ret As New ResultadoExecucao

			Dim ger As New GerItensPedidos()
			Dim tabItemPedido As New ItensCot_temp

			ret.Sucesso = False

			'Válida se o item de pedido existe
			tabItemPedido = ger.ConsultarItemPedidoPorChave(empresa, insumo, itemPedido, numPedido, obra)

			' A missing item leaves flagPedidoConfirmado as the caller passed it.
			If tabItemPedido.RowCount = 0 Then
				ret.Mensagem = "Insumo não encontrado na base dados."
				ret.Sucesso = False
				Return ret
			End If

			' Confirmado_temp 1 marks an item that needs no more approvals.
			If (tabItemPedido.Confirmado_temp = 1) Then
				ret.Mensagem = "O Insumo selecionado já foi aprovado."
				flagPedidoConfirmado = 1
				ret.Sucesso = False
				Return ret
			End If

			' Key values come from the stored item row, not from the arguments, and the query is
			' filtered by this user.
			tabAprovacao = ConsultarAprovacaoPedidoMaterial(tabItemPedido.Empresa_temp,
															tabItemPedido.Obra_temp,
															tabItemPedido.ItemPed_Temp,
															tabItemPedido.Insumo_temp,
															tabItemPedido.NumPedido_temp, usuario)
			' EOF False means at least one approval row exists for this user.
			If tabAprovacao.DefaultView.EOF = False Then
				ret.Mensagem = "O(a) usuário(a) " & usuario & " já realizou a aprovação!"
				flagPedidoConfirmado = 1
				ret.Sucesso = False
				Return ret
			End If

			' Total of all users' approvals; equal to qtdeAprov means none is missing.
			Dim qtd As Integer = ConsultarTotalAprovacoesPedidoMaterial(tabItemPedido.Empresa_temp, tabItemPedido.Obra_temp,
																		tabItemPedido.ItemPed_Temp, tabItemPedido.Insumo_temp,
																		tabItemPedido.NumPedido_temp)

			If qtd = qtdeAprov Then
				ret.Mensagem = "O item já possui o número de aprovações necessárias!"
				flagPedidoConfirmado = 1
				ret.Sucesso = False
				Return ret
			End If

			' The lead-time result replaces ret. When it fails, its message, flag and
			' questionarUsuario go back to the caller unchanged.
			ret = ValidarLeadTimeAprovacao(empresa, obra, insumo, numPedido, itemPedido, qtdeAprov, flagPedidoConfirmado, questionarUsuario)

			If Not ret.Sucesso Then
				Return ret
			End If

			ret.Sucesso = True
			Return ret
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Acts only while the site's lead-time date for order approval is after today; otherwise it
	''' succeeds at once and leaves the flag alone.
	''' </summary>
	Function ValidarLeadTimeAprovacao(ByVal empresa As Integer, ByVal obra As String, ByVal insumo As String, ByVal numPedido As Integer,
									  ByVal itemPedido As Integer, ByVal qtdeAprov As Integer, ByRef flagPedidoConfirmado As Byte,
									  ByRef questionarUsuario As Boolean) As ResultadoExecucao
		Try
			Dim ret As New ResultadoExecucao
			Dim ger As New GerItensPedidos
			Dim gerLeadTime As New GerLeadTime
			Dim tabItemPedido As New ItensCot_temp
			Dim tabPedido As New Pedidos

			ret.Sucesso = False
			' Reset first, so the caller sees True only when the order-type question below is
			' raised.
			questionarUsuario = False

			Dim dataLeadTime As Date = gerLeadTime.RetornarDataLeadTimeAprovacao(CShort(empresa), obra, Enumeradores.TipoLeadTime.PedidoDeCompraDeMaterialAprovacao)

			If (dataLeadTime > Date.Today) Then
				tabItemPedido = ger.ConsultarItemPedidoPorChave(empresa, insumo, itemPedido, numPedido, obra)

				' Both sides go through ToShortDateString, so only the date parts are compared. A
				' delivery date before today fails with flag 1.
				If (CDate(tabItemPedido.DtEntrega_temp.ToShortDateString) < CDate(Date.Now.ToShortDateString)) Then
					flagPedidoConfirmado = 1

					ret.Mensagem = "A data de entrega é menor que a data atual!"

					ret.Sucesso = False
					Return ret
				End If

				' The +1 counts the approval being made now, so the type check runs only when it
				' would be the last. Example: 3 required, 2 recorded, giving 3, so the check runs.
				Dim qtd As Integer = ConsultarTotalAprovacoesPedidoMaterial(tabItemPedido.Empresa_temp, tabItemPedido.Obra_temp,
																			tabItemPedido.ItemPed_Temp, tabItemPedido.Insumo_temp,
																			tabItemPedido.NumPedido_temp) + 1

				If qtd = qtdeAprov Then
					Dim dataEntrega As Date = tabItemPedido.DtEntrega_temp

					' The delivery date is recalculated the same way
					' GravarConfirmacaoItemPedidoMaterial does before it confirms, so the type is
					' judged on the date that will be stored.
					If (ger.PrecisaAlterarDataEntrega(empresa, obra, True)) Then
						dataEntrega = ger.RecalcularDataEntrega(tabItemPedido.DtEntrega_temp, tabItemPedido.Insumo_temp)
					End If

					tabPedido.LoadByPrimaryKey(numPedido, CShort(empresa), obra)

					' -1 means the order type stays as it is, so the approval proceeds.
					Dim tipoPedido As Integer = ger.RetornarTipoPedidoLeadTimeAprovacao(dataEntrega, dataLeadTime, tabPedido.Tipo_ped, tabItemPedido.NumContServico_temp > 0)

					If (tipoPedido = -1) Then
						ret.Sucesso = True
						Return ret
					End If

					' Text for the new type; any value other than Emergencial or Material is
					' described as a contract advance.
					Dim descPedido As String = If(tipoPedido = TipoDePedido.Emergencial, "Emergencial", If(tipoPedido = TipoDePedido.Material, "Material", "Adiantamento de contrato"))
					Dim descTipoPedido As String = tabPedido.Tipo_ped & " - " & If(tabPedido.Tipo_ped = TipoDePedido.Emergencial, "Emergencial", If(tabPedido.Tipo_ped = TipoDePedido.Material, "Material", "Adiantamento de contrato"))

					ret.AddMensagem("O pedido será alterado para o tipo " & tipoPedido & " - " & descPedido & ", pois a data de entrega está " &
					If(tipoPedido = TipoDePedido.Emergencial, "menor", "maior") & " que o prazo definido para pedidos do tipo " & descTipoPedido & "." & vbCrLf & "Deseja prosseguir?")

					' Sucesso False with questionarUsuario True and flag 0 means the caller must
					' ask the user, not reject the approval.
					flagPedidoConfirmado = 0
					questionarUsuario = True
					ret.Sucesso = False
					Return ret
				End If
			End If

			ret.Sucesso = True
			Return ret
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Runs the item checks with the logged user and the required count stored in the DTO, then the
	''' approval-structure check for pending approvals.
	''' </summary>
	Function ValidarAprovacaoPedidoMaterialMob(ByVal dadosAprovacao As DtoAprovacao,
												ByRef flagPedidoConfirmado As Byte) As ResultadoExecucao
		Try
			Dim ret As New ResultadoExecucao
			Dim ger As New GerAprovacao
			Dim questionarUsuario As Boolean = False

			ret = ValidarAprovacaoPedidoMaterial(dadosAprovacao.CodigoDaEmpresa, CType(dadosAprovacao, DtoDadosAprovacaoPedidoCompra).CodigoDaObra, CType(dadosAprovacao, DtoDadosAprovacaoPedidoCompra).Insumo,
												  CType(dadosAprovacao, DtoDadosAprovacaoPedidoCompra).NumeroDoPedido,
												  CType(dadosAprovacao, DtoDadosAprovacaoPedidoCompra).ItemDoPedido,
												  CType(dadosAprovacao, DtoDadosAprovacaoPedidoCompra).UsuarioLogado,
												  CType(dadosAprovacao, DtoDadosAprovacaoPedidoCompra).QuantidadeAprovacao, flagPedidoConfirmado, questionarUsuario)

			' The lead-time question is not asked here: the order type is changed when the item is
			' confirmed (GravarConfirmacaoItemPedidoMaterial), so the approval goes on.
			If (ret.Sucesso Or questionarUsuario) And flagPedidoConfirmado <> EnumFlagPedido.Confirmado Then
				' Reached only when the item checks passed or only asked the question, and the
				' item was not reported as confirmed; the structure result replaces ret.
				ret = ger.ValidarEstruturaDeAprovacao(dadosAprovacao, EnTipoConsultaAprovacao.Pendentes)

				' A structure failure is overridden when the user approves out of sequence and a
				' justification key was built.
				If (Not ret.Sucesso And dadosAprovacao.IsAprovForaSequencia And dadosAprovacao.ChaveJustificativaAprovacao <> "") Then
					ret.Sucesso = True
				End If
			End If

			Return ret
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Builds the DtoDadosAprovacaoPedidoCompra that the approval flow reads, with the required
	''' approval count already worked out; it is returned typed as DtoAprovacao.
	''' </summary>
	Private Function PrepararDadosAprovacaoPedidoMaterial(ByVal empresa As Integer, ByVal obra As String, ByVal insumo As String, ByVal itemPed As Integer,
														  ByVal numPedido As Integer, ByVal usuario As String, ByVal departamento As String,
														  ByVal cargo As String, ByVal codJustificativa As Integer, ByVal obsJustificativa As String) As DtoAprovacao
		Try
			Dim dados As New DtoAprovacao
			Dim obj As New DtoDadosAprovacaoPedidoCompra
			Dim ger As New GerConfiguracoesUAU
			Dim qtdAprov As Integer, qtdAprovPedMat As Integer
			Dim gerAp As New GerAprovacao
			Dim tabItemPedido As New ItensCot_temp
			Dim gerItensPedidos As New GerItensPedidos
			Dim numeroDeAprovacao As Integer
			Dim precoUnitario As Double = 0
			Dim percExtrapolado As Double = 0
			Dim valorExtrapolado As Double = 0

			tabItemPedido = gerItensPedidos.ConsultarItemPedidoPorChave(empresa, insumo, itemPed, numPedido, obra)

			' A null budget price counts as 0, which the step below turns into a 0.01 order value.
			If Not tabItemPedido.IsColumnNull("PrecoOrc_temp") Then
				precoUnitario = tabItemPedido.PrecoOrc_temp
			End If

			' Formatting to a two-decimal string and converting it back rounds the value. Example:
			' 4 × 2.5 gives "10.00" and then 10.
			Dim vlrPedido As Double = Format((tabItemPedido.QtdeCot_temp * precoUnitario), "###,###,###,###,##0.00")

			If vlrPedido = 0 Then
				vlrPedido = 0.01
			End If

			If Not tabItemPedido.IsColumnNull("PercExtrapolado_temp") Then
				percExtrapolado = tabItemPedido.PercExtrapolado_temp
			End If

			If Not tabItemPedido.IsColumnNull("ValorExtrapolado_temp") Then
				valorExtrapolado = tabItemPedido.ValorExtrapolado_temp
			End If

			'Consulta o numero de aprovações necessárias
			numeroDeAprovacao = gerAp.ConsultarNumeroDeAprovacaoPorFaixaPedido(empresa, obra, vlrPedido, percExtrapolado, valorExtrapolado)

			' A band count of 0 falls back to the company/site setting, which uses the
			' extrapolated rule when percExtrapolado is above 0. A fallback of 0 or less becomes
			' 1. Example: fallback -1 gives 1, fallback 2 gives 2.
			If numeroDeAprovacao = 0 Then
				qtdAprovPedMat = gerAp.ConsultarNumeroDeAprovacaoPedidoCadEmpresaObra(empresa, obra, percExtrapolado > 0)

				qtdAprov = If(qtdAprovPedMat <= 0, 1, qtdAprovPedMat)
			Else
				qtdAprov = numeroDeAprovacao
			End If

			With obj
				'Dados que serão usados para fazer a validação
				.Acao = EnAcao.Aprovacao
				.CodigoDaEmpresa = empresa
				.CodigoDaObra = obra
				.Insumo = insumo
				.ItemDoPedido = itemPed
				.NumeroDoPedido = numPedido
				.TipoDoProcesso = EnTipoAprovacao.PedidoDeCompraMaterial
				.EstruturaAprovacao = Talledex.UAU.Comp.Aprovacao.Enumeradores.EnEstruturaAprovacao.EstruturaPedido
				.QuantidadeAprovacao = qtdAprov
				.UsuarioLogado = usuario
				.ValorPedidoMaterial = vlrPedido
				.CodigoDepartamento = departamento

				'Dados usados para validar a aprovação
				.CodigoCargo = cargo
				.PercExtrapolado = percExtrapolado
				.ValorExtrapolado = valorExtrapolado

				If codJustificativa > 0 Then
					' The key is "observation|code", with special characters replaced. It is set
					' only for a positive code, and a non-empty key is what enables
					' out-of-sequence approval later.
					.ChaveJustificativaAprovacao = MetodosGerais.TrocarCaracteresEspeciais(obsJustificativa) & "|" & codJustificativa
				End If

			End With

			Return obj
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Returns the approval rows to insert for the current user. With an out-of-sequence
	''' justification, one row is added per pending lower-sequence department, sharing one
	''' justification number, until the required total is reached. Then the user's own row is added
	''' if the total is still short.
	''' </summary>
	Private Function PrepararListaDeAprovacoesDoUsuario(ByVal dadosAprovacao As DtoAprovacao) As List(Of AprovacaoPedMatInfo)
		Try
			Dim ret As New List(Of AprovacaoPedMatInfo)
			Dim aprov As New AprovacaoPedMatInfo
			Dim ger As New GerAprovacao
			Dim codJust As Integer
			Dim totalExistenteAprovacoes As Integer
			Dim SeqPendAprovAbaixoSeqUsuarioLog() As DtoDepartamento

			' Starts from the approvals already recorded, so the rows added here only fill the gap
			' up to QuantidadeAprovacao.
			totalExistenteAprovacoes = ConsultarTotalAprovacoesPedidoMaterial(dadosAprovacao.CodigoDaEmpresa, CType(dadosAprovacao, DtoDadosAprovacaoPedidoCompra).CodigoDaObra, CType(dadosAprovacao, DtoDadosAprovacaoPedidoCompra).ItemDoPedido, CType(dadosAprovacao, DtoDadosAprovacaoPedidoCompra).Insumo, CType(dadosAprovacao, DtoDadosAprovacaoPedidoCompra).NumeroDoPedido)

			If dadosAprovacao.IsAprovForaSequencia And dadosAprovacao.ChaveJustificativaAprovacao.Trim() <> "" Then
				SeqPendAprovAbaixoSeqUsuarioLog = dadosAprovacao.listaSeqPendAprovAbaixoSeqUsuarioLog

				' UBound of an empty array is -1, so the justification is inserted once, and only
				' when there is at least one pending department.
				If UBound(SeqPendAprovAbaixoSeqUsuarioLog) > -1 Then
					codJust = ger.InserirJustificativaAprovacao(dadosAprovacao.ChaveJustificativaAprovacao, 1, CType(dadosAprovacao, DtoDadosAprovacaoPedidoCompra).UsuarioLogado)
				End If

				For i As Integer = 0 To UBound(SeqPendAprovAbaixoSeqUsuarioLog)
					aprov = New AprovacaoPedMatInfo

					aprov.CodDep_ApPedM = SeqPendAprovAbaixoSeqUsuarioLog(i).CodigoDepartamento
					aprov.CodCargo_ApPedM = SeqPendAprovAbaixoSeqUsuarioLog(i).CodigoCargo
					aprov.NumJusAprov_ApPedM = codJust
					ret.Add(aprov)

					totalExistenteAprovacoes += 1

					' Example: 3 required, 1 recorded, 4 pending departments: two are added, the
					' total reaches 3 and the loop exits.
					If (totalExistenteAprovacoes = CType(dadosAprovacao, DtoDadosAprovacaoPedidoCompra).QuantidadeAprovacao) Then
						Exit For
					End If
				Next
			End If

			' In that example no own row is added. With 2 pending, the total is 3 after the loop,
			' so no own row either; with 1 pending it is 2, so the user's row makes 3.
			If totalExistenteAprovacoes <> CType(dadosAprovacao, DtoDadosAprovacaoPedidoCompra).QuantidadeAprovacao Then
				aprov = New AprovacaoPedMatInfo

				aprov.CodDep_ApPedM = dadosAprovacao.CodigoDepartamento
				aprov.CodCargo_ApPedM = dadosAprovacao.CodigoCargo
				aprov.NumJusAprov_ApPedM = 0
				ret.Add(aprov)
			End If

			Return ret
		Catch ex As Exception
			Throw
		End Try
	End Function

    ''' <summary>
    ''' Aprova um pedido de compra e/ou insumo pela MOB
    ''' </summary>
    ''' <param name="empresa">Código da empresa</param>
    ''' <param name="obra">Código da obra</param>
    ''' <param name="insumo">Código do insumo</param>
    ''' <param name="itemPed">Item do pedido</param>
    ''' <param name="numPedido">Número do pedido</param>
    ''' <param name="usuario">Login do usuário que está realizando a aprovação</param>
    ''' <param name="departamento">Código do departamento</param>
    ''' <param name="cargo">Código do cargo</param>
    ''' <param name="codJustificativa">Código da justificativa</param>
    ''' <param name="obsJustificativa">Observação da justificativa</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function AprovarPedidoCompraMaterialMob(ByVal empresa As Integer, ByVal obra As String, ByVal insumo As String, ByVal itemPed As Integer,
                          ByVal numPedido As Integer, ByVal usuario As String, ByVal departamento As String, ByVal cargo As String, ByVal codJustificativa As Integer, ByVal obsJustificativa As String) As ResultadoExecucao
        ' Approves one order item: validates it, inserts the approval rows, syncs the item's
        ' confirmation flag and runs the final item check. Everything from the inserts on shares
        ' one thread transaction.
        Dim ret As New ResultadoExecucao
        Dim gerItensPedidos As New GerItensPedidos
        Dim tabItemPedido As New ItensCot_temp
        Dim dadosAprovacao As New DtoAprovacao
        Dim cotGer As New GerCotacao
        Dim trans As TransactionMgr
        Dim flagPedidoConfirmado As Byte = 0
        Dim totalAprovacoesUsuario As Integer = 0
        Dim listaAprovacoesPedMat As New List(Of AprovacaoPedMatInfo)
        ' Taken before Try so the Catch block can roll back.
        trans = TransactionMgr.ThreadTransactionMgr()

        Try
            ret.Sucesso = True
            'Consulta o item selecionado
            tabItemPedido = gerItensPedidos.ConsultarItemPedidoPorChave(empresa, insumo, itemPed, numPedido, obra)

            'Válida se o item de pedido existe
            If (tabItemPedido.RowCount = 0) Then
                ' Returned before any transaction starts, so nothing is written.
                ret.Mensagem = "O item não foi encontrado na base de dados. Por favor, verifique as informações preenchidas."
                ret.Sucesso = False
                Return ret
            End If

            dadosAprovacao = PrepararDadosAprovacaoPedidoMaterial(empresa, obra, insumo, itemPed, numPedido, usuario, departamento, cargo, codJustificativa, obsJustificativa)

            'Valida a aprovação antes de liberar o pedido da aprovacao
            ret = ValidarAprovacaoPedidoMaterialMob(dadosAprovacao, flagPedidoConfirmado)

            ' A failed validation still continues when the item was reported as confirmed: no rows
            ' are inserted, and only the confirmation sync and final check run.
            If Not ret.Sucesso And flagPedidoConfirmado <> EnumFlagPedido.Confirmado Then
                Return ret
            End If

            'Inicia a transação para que as informação possam ser desfeitas fora da execução da rotina
            trans.BeginTransaction()

            ' The validation above ran before BeginTransaction, so its reads are outside the
            ' transaction. From here on, every path ends in Commit or Rollback. A failed
            ' validation of an unconfirmed item has already returned above.
            If flagPedidoConfirmado <> EnumFlagPedido.Confirmado Then
                ' The rows are inserted one by one, all with the same user and timestamp;
                ' departments and roles come from the prepared list.
                listaAprovacoesPedMat = PrepararListaDeAprovacoesDoUsuario(dadosAprovacao)

                For Each aprovacao As AprovacaoPedMatInfo In listaAprovacoesPedMat
                    cotGer.InserirAprovacaoPedMat(empresa, obra, insumo, numPedido, itemPed, usuario, Date.Now, aprovacao.CodDep_ApPedM, aprovacao.CodCargo_ApPedM, aprovacao.NumJusAprov_ApPedM)
                Next

                ' After inserting, the flag is set so the confirmation step below runs.
                flagPedidoConfirmado = EnumFlagPedido.Confirmado
            End If

			If flagPedidoConfirmado = EnumFlagPedido.Confirmado Then
                totalAprovacoesUsuario = ConsultarTotalAprovacoesPedidoMaterial(empresa, obra, itemPed, insumo, numPedido)

                ' Syncs the item flag with the new count: an item in approval whose count equals
                ' the requirement is confirmed with 1, and a confirmed item whose count differs is
                ' reset to 0. Example: 2 required, 2 after insert, so 1 is written.
                If ((tabItemPedido.Confirmado_temp = EnumFlagPedido.EmAprovacao And totalAprovacoesUsuario = CType(dadosAprovacao, DtoDadosAprovacaoPedidoCompra).QuantidadeAprovacao) Or
                    (tabItemPedido.Confirmado_temp = EnumFlagPedido.Confirmado And totalAprovacoesUsuario <> CType(dadosAprovacao, DtoDadosAprovacaoPedidoCompra).QuantidadeAprovacao)) Then
					ret = GravarConfirmacaoItemPedidoMaterial(tabItemPedido.Empresa_temp, tabItemPedido.Obra_temp, tabItemPedido.Insumo_temp,
															  tabItemPedido.ItemPed_Temp, tabItemPedido.NumPedido_temp,
                                                             If(totalAprovacoesUsuario = CType(dadosAprovacao, DtoDadosAprovacaoPedidoCompra).QuantidadeAprovacao, 1, 0), "UAU Aprovação", usuario)

                    ' A failed confirmation undoes the approval rows inserted above.
                    If Not ret.Sucesso Then
						trans.RollbackTransaction()
						Return ret
					End If
                End If
            End If

            'Válida se o item de pedido esta confirmado sem aprovações, no caso de material/servico/estoque e pedido de emergencial
            ret = gerItensPedidos.ValidarItemPedidoConfirmadoSemAprov(empresa, obra, numPedido, insumo, GerItensPedidos.EnumTipoItemPedido.Material)
			' The final check's result replaces ret. A failure rolls back the inserts and the
			' confirmation; otherwise everything is committed.
			If Not ret.Sucesso Then
				trans.RollbackTransaction()
				Return ret
			End If

			trans.CommitTransaction()

            Return ret
        Catch ex As Exception
            ' Any exception after BeginTransaction undoes the inserts before rethrowing.
            trans.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Confirma o item do pedido
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="insumo"></param>
    ''' <param name="itemPedido"></param>
    ''' <param name="numPedido"></param>
    ''' <param name="valorConfirmacao"></param>
    ''' <param name="localConfirmacao"></param>
    ''' <param name="usuarioConfirmacao"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GravarConfirmacaoItemPedidoMaterial(ByVal empresa As Integer, ByVal obra As String, ByVal insumo As String,
                                                 ByVal itemPedido As Integer, ByVal numPedido As Integer, ByVal valorConfirmacao As Integer,
                                                 ByVal localConfirmacao As String, ByVal usuarioConfirmacao As String,
                                                 Optional ByRef numNovoPedido As Integer = 0) As ResultadoExecucao
        ' Writes 0 or 1 into the item's Confirmado_temp. On confirmation it may move the delivery
        ' date, attach a record of that change, and apply the lead-time rule, which can yield a
        ' new order number.
        Dim infoItemPedido As New ItensCot_tempInfo
        Dim tabItemPedido As New ItensCot_temp
        Dim ret As New ResultadoExecucao
        Dim gerItensPedidos As New GerItensPedidos
        Dim dtEntregaOrig As String = ""
        Dim dtEntregaNova As String = ""
        Dim houveAlteracaoData As Boolean
        Dim listaItemPedido As New List(Of ItensCot_tempInfo)

        Try
            ' Only 0 and 1 are accepted; anything else returns without reading the item.
            If (valorConfirmacao <> 0 And valorConfirmacao <> 1) Then
                ret.Mensagem = "Valor para confirmação é inválido."
                ret.Sucesso = False
                Return ret
            End If

            ' Reset so the caller reads 0 unless the lead-time step produced a new order.
            numNovoPedido = 0
            'Consulta o item selecionado
            tabItemPedido = gerItensPedidos.ConsultarItemPedidoPorChave(empresa, insumo, itemPedido, numPedido, obra)

            If (tabItemPedido.RowCount > 0) Then
                ' When the stored flag already equals valorConfirmacao nothing is written, and the
                ' call still succeeds.
                If (tabItemPedido.Confirmado_temp <> valorConfirmacao) Then
                    'Atualiza o registro com o valor de confirmação
                    infoItemPedido = tabItemPedido.GetInfoData

                    infoItemPedido.Confirmado_temp = valorConfirmacao

                    ' Only confirmation recalculates the date. Anexos_temp is set to 1 and the
                    ' original date remembered only when the new date differs.
                    If valorConfirmacao = 1 AndAlso gerItensPedidos.PrecisaAlterarDataEntrega(empresa, obra, True) Then
                        dtEntregaOrig = infoItemPedido.DtEntrega_temp
                        dtEntregaNova = gerItensPedidos.RecalcularDataEntrega(infoItemPedido.DtEntrega_temp, infoItemPedido.Insumo_temp)

                        If (infoItemPedido.DtEntrega_temp <> dtEntregaNova) Then
                            infoItemPedido.DtEntrega_temp = dtEntregaNova
                            infoItemPedido.Anexos_temp = 1
                            houveAlteracaoData = True
                        End If
                    End If

                    ' The row is written before the lead-time rule runs, so that rule reads the
                    ' new flag and date.
                    tabItemPedido.Alter(infoItemPedido)

                    If valorConfirmacao = 1 Then
                        ret = gerItensPedidos.AplicarLeadTimeAprovacaoPedido(tabItemPedido.Empresa_temp, tabItemPedido.Obra_temp, tabItemPedido.NumPedido_temp,
                                                                             tabItemPedido.Insumo_temp, tabItemPedido.ItemPed_Temp, usuarioConfirmacao)
                        If ret.Sucesso Then
                            If Trim(ret.Mensagem) <> "" Then
                                ' A non-empty success message carries the new order number.
                                numNovoPedido = Int(ret.Mensagem)
                            End If
                        Else
                            ' A lead-time failure returns before the attachment is recorded, with
                            ' the row already altered.
                            Return ret
                        End If
                    End If

                    If houveAlteracaoData Then
                        infoItemPedido.DtEntregaOrig_temp = dtEntregaOrig
                        listaItemPedido.Add(infoItemPedido)

                        'GravarAnexoAlteracaoDataEntregaInsumo, deve ficar sempre após o alter() do tempInfo para não correr o risco do anexo ir para outro item do pedido
                        gerItensPedidos.GravarAnexoAlteracaoDataEntregaInsumo(empresa, obra, usuarioConfirmacao, numPedido, listaItemPedido, localConfirmacao)
                    End If
                End If
                ' Success is reported whether or not anything was changed.
                ret.Sucesso = True
            Else
                ret.Mensagem = "Item Do pedido não encontrado na base de dados."
                ret.Sucesso = False
            End If

            Return ret
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se é possível excluir alguma aprovação do pedido a partir da parada
    ''' </summary>
    ''' <param name="empresa">Código da empresa</param>
    ''' <param name="obra">Código da obra</param>
    ''' <param name="pedido">Número do pedido</param>
    ''' <param name="itemPedido">Código do item do pedido</param>
    ''' <param name="insumo">Código do insumo</param>
    ''' <param name="usuarioLogado">Usuario que está logado no sistema</param>
    ''' <param name="usuarioGravado">Usuario que gravou a última aprovação do pedido</param>
    ''' <param name="origemDesaprovacao">Origem da desaprovação (Mob, Sdk UAU)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function VerificaNecessidadeExclusaoAprovacoesPedido(ByVal empresa As Integer, ByVal obra As String, ByVal pedido As Integer, ByVal itemPedido As Integer, ByVal insumo As String, ByVal usuarioLogado As String, ByVal usuarioGravado As String, ByVal origemDesaprovacao As Byte) As ResultadoExecucao
        ' Decides whether approvals of an item may be removed. From the mobile app only the
        ' exclusion permission counts. From the desktop the permission is checked only for a
        ' confirmed item with more than one approval under sequence control, unless the last
        ' approver is both the logged user and the stored user.
        Dim tabAprov As New AprovacaoPedMat
        Dim gerAprov As New GerAprovacao
        Dim tabItensPedido As New ItensCot_temp
        Dim gerItensPedidos As New GerItensPedidos
        Dim ret As New ResultadoExecucao
        Dim tipoAprov As EnTipoAprovacaoDepto
        Try
            Dim gerPermissoes As New GerPermissoes
            Dim validaUsuarioPodeExcluir As Boolean = False

            ' Permission ALEXCLUIRAPROVPED with exclusion rights for this user, company and site.
            validaUsuarioPodeExcluir = gerPermissoes.UsuarioPossuiPermissao(usuarioLogado, empresa, obra, "ALEXCLUIRAPROVPED", EnumPermissaoUAU.EXCLUSAO).TemPermissao

            'Desaprovação pela Mob
            If origemDesaprovacao = 0 Then
                ret.Sucesso = validaUsuarioPodeExcluir
            Else
                'Desaprovação pelo Uau
                tabItensPedido = gerItensPedidos.ConsultarItemPedidoPorChave(empresa, insumo, itemPedido, pedido, obra)

                ' A non-zero extrapolated percentage selects the extrapolated approval type, but
                ' only when the company has that approval setting; otherwise the order approval
                ' type is used.
                If MetodosGerais.Dbl(tabItensPedido.GetColumn("PercExtrapolado_temp")) <> 0 Then
					If VerificarPossuiConfigAprovPedidoExtrapolado(empresa, obra) Then
						tipoAprov = EnTipoAprovacaoDepto.PedidoExtrapolado
					Else
						tipoAprov = EnTipoAprovacaoDepto.PedidoCompra
					End If
                Else
                    tipoAprov = EnTipoAprovacaoDepto.PedidoCompra
                End If

                ' If sequence control is off, the item is missing or it is not confirmed, ret is
                ' returned as created, without checking the permission.
                If (gerAprov.VerificarEmpresaControlaSequenciaEstruturaAprovacao(empresa, tipoAprov, obra).Sucesso) AndAlso tabItensPedido.RowCount > 0 AndAlso tabItensPedido.Confirmado_temp = 1 Then
                    tabAprov = ConsultarAprovacaoPedidoMaterial(empresa, obra, itemPedido, insumo, pedido)

                    ' With a single approval, ret is returned as created.
                    If tabAprov.RowCount > 1 Then
                        ' Sorting by Num_Aprov descending makes the current row the latest
                        ' approval, so "usuario" below is the last approver.
                        tabAprov.Sort = "Num_Aprov Desc"

                        'caso o ultimo usuário a aprovar seja o mesmo que está logado, libera o item para desfazer a aprovação imediatamente
                        If tabAprov.GetColumn("usuario").ToString.ToUpper() = usuarioLogado.ToUpper() And usuarioLogado.ToUpper() = usuarioGravado.ToUpper() Then
                            ' Returns ret as created, without the permission check.
                            Return ret
                        End If

                        ' Otherwise only users with the exclusion permission may remove the
                        ' approvals.
                        ret.Sucesso = validaUsuarioPodeExcluir
                    End If
                End If
            End If

            Return ret
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "IDisposable Support"
	''' <summary>
	''' Set by Dispose(Boolean) on every call.
	''' </summary>
	Private disposedValue As Boolean ' Para detectar chamadas redundantes

	Protected Overridable Sub Dispose(disposing As Boolean)
		If Not Me.disposedValue Then
		End If
		Me.disposedValue = True
	End Sub

	' Este código foi adicionado por Visual Basic para implementar corretamente o padrão descartável.
	Public Sub Dispose() Implements IDisposable.Dispose
		' Não altere este código. Coloque o código de limpeza em Dispose(disposing As Boolean).
		Dispose(True)
		' Stops the runtime from queuing this instance for finalization after an explicit Dispose.
		GC.SuppressFinalize(Me)
	End Sub
#End Region

End Class
