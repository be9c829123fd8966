' Validates an imported batch of property-owner rows for one company and product and returns a
' ResultadoExecucao whose Mensagem lists the problems found. ValidarDadosImpotProprietario walks
' the import recordset once and checks each row against unit, unit-detail, person,
' securitization-contract and company lookups. Structural faults end validation at once; every
' other fault appends the row to a per-category message. After the walk, the rows are copied into
' a DataTable and grouped with LINQ to check per-unit percentage totals, duplicate owners and
' existing transfer entries. The caller's rsPersonalizacao recordset may be filtered and requeried
' along the way, and MoveNext advances the import recordset through the loop.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Data.OleDb
Imports System.Web


Partial Public Class GerPersonalizacoes

#Region "Métodos implementados"
    ''' <summary>
    ''' Returns Sucesso False with the combined messages when any check fails. An early return
    ''' carries only the single message that caused it.
    ''' </summary>
    Public Function ValidarDadosImpotProprietario(rsImpProprietario As UAUADODB.Recordset, rsPersonalizacao As UAUADODB.Recordset, Empresa As Short, Produto As Integer, login As String) As ResultadoExecucao
        ' Each constant indexes one slot of MensagemError, and the final report joins the slots in
        ' this numeric order. A slot's name does not always match the message it holds:
        ' PercentFalso carries the non-numeric owner-code message.
        Const Proprietario = 0
        Const MensagemErro = 1
        Const PercentFalso = 2
        Const PessoaNaoCadastrada = 3
        Const PercentError = 4
        Const ParticipaSecritError = 5
        Const ParticipaCalcReceitaError = 6
        Const ContratoNaoEncontrado = 7
        Const ContratoError = 8
        Const RateiaBoletoError = 9
        Const EmpresaNaoCadastrada = 10
        Const UsuarioSemPermissaoEmpresaCR = 11
        Const ProprietarioErrorSomaPercentual = 12
        Const ProprietarioDuplicado = 13
        Const ExisteLancamentoExclusaoProp = 14

        ' MsgRetorno is the only object returned. resultado is overwritten for each owner group,
        ' and only its Mensagem is copied into the report.
        Dim MsgRetorno As New ResultadoExecucao
        Dim Cont As Integer
        ' Fifteen slots, 0 to 14, one per constant. A slot stays empty until its first failing row
        ' writes a header; after that, each failing row appends one line naming the company,
        ' product and unit number.
        Dim MensagemError(14) As String
        Dim RepUnidadePer As New Talledex.UAU.Repositorio.UnidadePer
        Dim RepPessoas As New Pessoas
        Dim GerPessoas As New GerPessoas
        Dim MensagemTotal As String
        Dim RepSecuritizacao As New SecuritizacaoContrato
        Dim GerSecuritizacao As New GerSecuritizacao
        Dim tbProprietario As New System.Data.DataTable
        Dim RepUnidadeDetalhe As New UnidadeDetalhe
        Dim GerEmpresas As New GerEmpresas
        Dim RepEmpresas As New Empresas
        Dim rsObras As New UAUADODB.Recordset
        Dim rsImobilizado As New UAUADODB.Recordset
        Dim resultado As New ResultadoExecucao


        Try
            ' Starts as success. Only an early return or a non-empty combined message turns it
            ' off, so an import recordset that is already at EOF returns success without any
            ' check.
            MsgRetorno.Sucesso = True
            If rsImpProprietario.EOF = False Then
                While Not rsImpProprietario.EOF
                    ' Appending "" turns a DBNull field into an empty string, so Trim treats null
                    ' and blank alike.
                    If Trim(rsImpProprietario.Fields("NumPer_unp").Value & "") = "" Then
                        ' This slot is written only just before a return, so it is always empty
                        ' here. A blank unit number therefore ends validation immediately with
                        ' only this message, and messages gathered for earlier rows are dropped.
                        If MensagemError(Proprietario) = "" Then
                            MensagemError(Proprietario) = " O número da personalização, é obrigatório para proprietário:" & vbCrLf
                            MsgRetorno.Sucesso = False
                            MsgRetorno.Mensagem = MensagemError(Proprietario)
                            Return (MsgRetorno)
                        End If
                    Else
                        ' A unit number not found for this company and product also ends
                        ' validation immediately, reporting only this row.
                        If CType(ConsultarUnidadePerPorChave(Empresa, Produto, rsImpProprietario.Fields("NumPer_unp").Value), BusinessEntity).DefaultView.EOF Then
                            If MensagemError(Proprietario) = "" Then
                                MensagemError(Proprietario) = "As seguintes personalizações não estão cadastradas:" & vbCrLf
                            End If
                            MensagemError(Proprietario) = MensagemError(Proprietario) & "Empresa: " & CType((Empresa), String) & " Produto: " & CType((Produto), String) & " Personalização: " & rsImpProprietario.Fields("NumPer_unp").Value & vbCrLf
                            MsgRetorno.Sucesso = False
                            MsgRetorno.Mensagem = MensagemError(Proprietario)
                            Return (MsgRetorno)

                        End If

                    End If
                    ' A missing owner code is fatal too. Slot MensagemErro is shared with the
                    ' unit-detail message below, and both paths return straight away with only
                    ' that slot's text.
                    If Trim(rsImpProprietario.Fields("CodPes_unp").Value & "") = "" Then
                        If MensagemError(MensagemErro) = "" Then
                            MensagemError(MensagemErro) = "As seguintes personalizações não possuem o código do proprietário:" & vbCrLf
                        End If
                        MensagemError(MensagemErro) = MensagemError(MensagemErro) & "Empresa: " & CType((Empresa), String) & " Produto: " & CType((Produto), String) & " Personalização: " & rsImpProprietario.Fields("NumPer_unp").Value & vbCrLf
                        MsgRetorno.Sucesso = False
                        MsgRetorno.Mensagem = MensagemError(MensagemErro)
                        Return (MsgRetorno)

                    Else
                        ''Verifica se existe a unidade detalhe, se não existir, tem que existir pelo menos uma personalizacao para poder criar a unidade detalhe.

                        RepUnidadeDetalhe.LoadByPrimaryKey(Empresa, rsImpProprietario.Fields("NumPer_unp").Value, Produto)
                        ' When no unit detail exists yet, the row is still accepted if the
                        ' caller's personalization recordset has at least one row for this unit
                        ' number. For example, for unit 12 with no detail, the filter becomes
                        ' NumPer_udt = 12 and the requery must return a record.
                        If RepUnidadeDetalhe.DefaultView.EOF Then
                            rsPersonalizacao.Filter = "NumPer_udt = " & rsImpProprietario.Fields("NumPer_unp").Value
                            rsPersonalizacao.Requery()
                            If rsPersonalizacao.RecordCount <= 0 Then
                                If MensagemError(MensagemErro) = "" Then
                                    MensagemError(MensagemErro) = "Não possui dados da unidade detalhe cadastrada, não é possível cadastrar o proprietário para as seguintes personalizações: " & vbCrLf
                                End If
                                MensagemError(MensagemErro) = MensagemError(MensagemErro) & "Empresa: " & CType((Empresa), String) & " Produto: " & CType((Produto), String) & " Personalização: " & rsImpProprietario.Fields("NumPer_unp").Value & vbCrLf
                                MsgRetorno.Mensagem = MensagemError(MensagemErro)
                                MsgRetorno.Sucesso = False
                                Return (MsgRetorno)
                            Else
                                ' Clearing the filter and requerying restores the full recordset
                                ' for later rows and for the caller. On the failing path above,
                                ' the function returns with the filter still set.
                                rsPersonalizacao.Filter = ""
                                rsPersonalizacao.Requery()
                            End If
                        End If

                        ' From here the checks only accumulate: the row keeps being validated on
                        ' every other field, and the loop moves on to the next row.
                        If (rsImpProprietario.Fields("CodPes_unp").Value = 0) Or Not (IsNumeric(rsImpProprietario.Fields("CodPes_unp").Value)) Then
                            If MensagemError(PercentFalso) = "" Then
                                MensagemError(PercentFalso) = "O codigo do proprietário deve ser númerico e maior que zero para seguintes personalizações:" & vbCrLf
                            End If
                            MensagemError(PercentFalso) = MensagemError(PercentFalso) & "Empresa: " & CType((Empresa), String) & " Produto: " & CType((Produto), String) & " Personalização: " & rsImpProprietario.Fields("NumPer_unp").Value & vbCrLf
                        End If
                        ' The owner code is converted to Integer and looked up with
                        ' ConsultarPessoasAtivaPorChave. An empty view adds the row to the
                        ' not-registered list.
                        If CType(GerPessoas.ConsultarPessoasAtivaPorChave(CType(rsImpProprietario.Fields("CodPes_unp").Value, Integer)), BusinessEntity).DefaultView.EOF Then
                            If MensagemError(PessoaNaoCadastrada) = "" Then
                                MensagemError(PessoaNaoCadastrada) = "O código do proprietário informado nas seguintes personalizações não existe:" & vbCrLf
                            End If
                            MensagemError(PessoaNaoCadastrada) = MensagemError(PessoaNaoCadastrada) & "Empresa: " & CType((Empresa), String) & " Produto: " & CType((Produto), String) & " Personalização: " & rsImpProprietario.Fields("NumPer_unp").Value & vbCrLf
                        End If
                    End If
                    ' A null percentage and a value outside the range above 0 up to 100 share the
                    ' same slot and message. For example, 0 and 120 are listed, while 0.5 and 100
                    ' pass.
                    If IsDBNull(rsImpProprietario.Fields("PorcImovel_unp").Value) Then
                        If MensagemError(PercentError) = "" Then
                            MensagemError(PercentError) = "O percentual do proprietário das seguintes unidades não foi informado ou está maior que 100%:" & vbCrLf
                        End If
                        MensagemError(PercentError) = MensagemError(PercentError) & "Empresa: " & CType((Empresa), String) & " Produto: " & CType((Produto), String) & " Personalização: " & rsImpProprietario.Fields("NumPer_unp").Value & vbCrLf
                    Else
                        If Not (IsNumeric(Trim((rsImpProprietario.Fields("PorcImovel_unp").Value)))) Or (Double.Parse(rsImpProprietario.Fields("PorcImovel_unp").Value) <= 0) Or (Double.Parse(rsImpProprietario.Fields("PorcImovel_unp").Value) > 100) Then
                            If MensagemError(PercentError) = "" Then
                                MensagemError(PercentError) = "O percentual do proprietário das seguintes unidades não foi informado ou está maior que 100%:" & vbCrLf
                            End If
                            MensagemError(PercentError) = MensagemError(PercentError) & "Empresa: " & CType((Empresa), String) & " Produto: " & CType((Produto), String) & " Personalização: " & rsImpProprietario.Fields("NumPer_unp").Value & vbCrLf
                        End If
                    End If
                    ' The securitization flag must be present and must compare equal to True or
                    ' False under VB's late-bound comparison. A null value and any other value go
                    ' to the same slot.
                    If IsDBNull(rsImpProprietario.Fields("ParticipaSecuritizacao_unp").Value) Then
                        If MensagemError(ParticipaSecritError) = "" Then
                            MensagemError(ParticipaSecritError) = "O valor informado para participar da securitização para as seguintes personalizações é inválido, só são aceitos os valores 0(não) ou 1(sim):" & vbCrLf
                        End If
                        MensagemError(ParticipaSecritError) = MensagemError(ParticipaSecritError) & "Empresa: " & CType((Empresa), String) & " Produto: " & CType((Produto), String) & " Personalização: " & rsImpProprietario.Fields("NumPer_unp").Value & vbCrLf
                    ElseIf rsImpProprietario.Fields("ParticipaSecuritizacao_unp").Value <> True And rsImpProprietario.Fields("ParticipaSecuritizacao_unp").Value <> False Then
                        If MensagemError(ParticipaSecritError) = "" Then
                            MensagemError(ParticipaSecritError) = "O valor informado para participa securitização para as seguintes personalizações é inválido, só são aceitos os valores 0(não) ou 1(sim):" & vbCrLf
                        End If
                        MensagemError(ParticipaSecritError) = MensagemError(ParticipaSecritError) & "Empresa: " & CType((Empresa), String) & " Produto: " & CType((Produto), String) & " Personalização: " & rsImpProprietario.Fields("NumPer_unp").Value & vbCrLf
                    End If

                    ' Same rule as the securitization flag, applied to the revenue-calculation
                    ' flag and its own slot.
                    If IsDBNull(rsImpProprietario.Fields("ParticipaCalcReceita_unp").Value) Then
                        If MensagemError(ParticipaCalcReceitaError) = "" Then
                            MensagemError(ParticipaCalcReceitaError) = "O valor informado para participar do cálculo receitas para as seguintes personalizações é inválido, só são aceitos os valores 0(não) ou 1(sim):" & vbCrLf
                        End If
                        MensagemError(ParticipaCalcReceitaError) = MensagemError(ParticipaCalcReceitaError) & "Empresa: " & CType((Empresa), String) & " Produto: " & CType((Produto), String) & " Personalização: " & rsImpProprietario.Fields("NumPer_unp").Value & vbCrLf
                    ElseIf CBool(rsImpProprietario.Fields("ParticipaCalcReceita_unp").Value <> True And rsImpProprietario.Fields("ParticipaCalcReceita_unp").Value <> False) Then
                        If MensagemError(ParticipaCalcReceitaError) = "" Then
                            MensagemError(ParticipaCalcReceitaError) = "O valor informado para participa calculo receitas para as seguintes personalizações é inválido, só são aceitos os valores 0(não) ou 1(sim):" & vbCrLf
                        End If
                        MensagemError(ParticipaCalcReceitaError) = MensagemError(ParticipaCalcReceitaError) & "Empresa: " & CType((Empresa), String) & " Produto: " & CType((Produto), String) & " Personalização: " & rsImpProprietario.Fields("NumPer_unp").Value & vbCrLf
                    End If
                    ' A securitization contract number is allowed only when the owner
                    ' participates. When the owner does participate, the number must load an
                    ' existing SecuritizacaoContrato record. A blank number skips both checks.
                    If Trim(rsImpProprietario.Fields("NumSec_unp").Value & "") <> "" Then
                        If (rsImpProprietario.Fields("ParticipaSecuritizacao_unp").Value = 0) Then
                            If MensagemError(ContratoNaoEncontrado) = "" Then
                                MensagemError(ContratoNaoEncontrado) = "O proprietário precisa participar da securitização para informar o contrato para as seguintes personalizações:" & vbCrLf
                            End If
                            MensagemError(ContratoNaoEncontrado) = MensagemError(ContratoNaoEncontrado) & "Empresa: " & CType((Empresa), String) & " Produto: " & CType((Produto), String) & " Personalização: " & rsImpProprietario.Fields("NumPer_unp").Value & vbCrLf
                        ElseIf Not (RepSecuritizacao.LoadByPrimaryKey(CType(rsImpProprietario.Fields("NumSec_unp").Value, Integer))) Then
                            If MensagemError(ContratoError) = "" Then
                                MensagemError(ContratoError) = "O valor informado para contrato securitização para as seguintes personalizações é inválido:" & vbCrLf
                            End If
                            MensagemError(ContratoError) = MensagemError(ContratoError) & "Empresa: " & CType((Empresa), String) & " Produto: " & CType((Produto), String) & " Personalização: " & rsImpProprietario.Fields("NumPer_unp").Value & vbCrLf

                        End If
                    End If

                    ' The boleto-apportioning flag follows the same present-and-boolean rule, with
                    ' its own slot.
                    If IsDBNull(rsImpProprietario.Fields("RateiaBoleto_unp").Value) Then
                        If MensagemError(RateiaBoletoError) = "" Then
                            MensagemError(RateiaBoletoError) = "O valor informado para ratear boleto para as seguintes personalizações é inválido, só são aceitos os valores 0(não) ou 1(sim):" & vbCrLf
                        End If
                        MensagemError(RateiaBoletoError) = MensagemError(RateiaBoletoError) & "Empresa: " & CType((Empresa), String) & " Produto: " & CType((Produto), String) & " Personalização: " & rsImpProprietario.Fields("NumPer_unp").Value & vbCrLf
                    ElseIf CBool(rsImpProprietario.Fields("RateiaBoleto_unp").Value <> True And rsImpProprietario.Fields("RateiaBoleto_unp").Value <> False) Then
                        If MensagemError(RateiaBoletoError) = "" Then
                            MensagemError(RateiaBoletoError) = "O valor informado para ratear boleto para as seguintes personalizações é inválido, só são aceitos os valores 0(não) ou 1(sim):" & vbCrLf
                        End If
                        MensagemError(RateiaBoletoError) = MensagemError(RateiaBoletoError) & "Empresa: " & CType((Empresa), String) & " Produto: " & CType((Produto), String) & " Personalização: " & rsImpProprietario.Fields("NumPer_unp").Value & vbCrLf
                    End If
                    ' The revenue company is optional. When it is given, it must exist and the
                    ' login must have access to it. Both checks run, so one row can appear in both
                    ' lists.
                    If Not (IsDBNull(rsImpProprietario.Fields("EmpresaCalcReceita_unp").Value)) Then
                        ' The value is parsed as Double and narrowed to Short for the lookup, so a
                        ' value such as 3.0 looks up company 3.
                        If Not (GerEmpresas.ConsultarEmpresaChave(CShort(Double.Parse(rsImpProprietario.Fields("EmpresaCalcReceita_unp").Value))).LoadByPrimaryKey(rsImpProprietario.Fields("EmpresaCalcReceita_unp").Value)) Then
                            If MensagemError(EmpresaNaoCadastrada) = "" Then
                                MensagemError(EmpresaNaoCadastrada) = "O valor informado para declarar receita na empresa para as seguintes personalizações é inválido:" & vbCrLf
                            End If
                            MensagemError(EmpresaNaoCadastrada) = MensagemError(EmpresaNaoCadastrada) & "Empresa: " & CType((Empresa), String) & " Produto: " & CType((Produto), String) & " Personalização: " & rsImpProprietario.Fields("NumPer_unp").Value & vbCrLf
                        End If
                        ' An empty recordset from the company/work lookup for this login is read
                        ' as the user lacking permission on that company.
                        If CType(GerEmpresas.ConsultarEmpresaObraUsuario(login, rsImpProprietario.Fields("EmpresaCalcReceita_unp").Value, True), UAUADODB.Recordset).EOF Then
                            If MensagemError(UsuarioSemPermissaoEmpresaCR) = "" Then
                                MensagemError(UsuarioSemPermissaoEmpresaCR) = "O usuário não tem permissão na empresa informada para declarar receita para as seguintes personalizações:" & vbCrLf
                            End If
                            MensagemError(UsuarioSemPermissaoEmpresaCR) = MensagemError(UsuarioSemPermissaoEmpresaCR) & "Empresa: " & CType((Empresa), String) & " Produto: " & CType((Produto), String) & " Personalização: " & rsImpProprietario.Fields("NumPer_unp").Value & vbCrLf
                        End If
                    End If
                    ' Must run on every path that does not return, or the While loop would never
                    ' reach EOF.
                    rsImpProprietario.MoveNext()

                End While
                ' The sum check runs only when every row had a valid percentage. tbProprietario is
                ' filled only inside this block, so when percentage errors exist, the duplicate
                ' and entry checks below see an empty table and add nothing.
                If MensagemError(PercentError) = "" Then

                    'Verifica a soma dos percentuais das personalizações
                    Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(tbProprietario, rsImpProprietario)
                    ' Groups rows by unit number and sums their percentages. Field(Of T) casts
                    ' each value, so NumPer_unp must come back as Integer and PorcImovel_unp as
                    ' Decimal. The result is typed Object, so its members are read through late
                    ' binding.
                    Dim rows As Object = From row In tbProprietario.AsEnumerable()
                                         Group row By grupoPerson = New With {Key .NumPerson = row.Field(Of Integer)("NumPer_unp")} Into Group
                                         Select Personalizacao = grupoPerson, SomaPorcentagem = Group.Sum(Function(x) x.Field(Of Decimal)("PorcImovel_unp"))
                    For Each grupoPerson As Object In rows
                        ' Each unit's owners must total exactly 100. For example, owners at 60 and
                        ' 40 pass, but 60 and 30 give 90 and the unit is listed.
                        If Double.Parse(grupoPerson.SomaPorcentagem.ToString()) <> 100 Then
                            If MensagemError(ProprietarioErrorSomaPercentual) = "" Then
                                MensagemError(ProprietarioErrorSomaPercentual) = "O percentual total dos proprietários, das seguintes unidades, deve ser igual à 100:" & vbCrLf
                            End If
                            MensagemError(ProprietarioErrorSomaPercentual) = MensagemError(ProprietarioErrorSomaPercentual) & "Empresa: " & CType((Empresa), String) & " Produto: " & CType((Produto), String) & " Personalização: " & grupoPerson.Personalizacao.NumPerson & vbCrLf
                        End If
                    Next

                End If

                'Verifica se já tem proprietário duplicado

                Dim rowProp As Object = From row In tbProprietario.AsEnumerable()
                                        Group row By grupoPerson = New With {Key .NumPerson = row.Field(Of Integer)("NumPer_unp"), Key .CodPes = row.Field(Of Integer)("CodPes_unp")} Into Group
                                        Select Personalizacao = grupoPerson, QuantidadeProp = Group.Count(Function(x) x.Field(Of Integer)("CodPes_unp") <> 0)
                ' rowProp groups rows by unit and owner code and counts those with a non-zero
                ' code. A count above 1 means one person appears more than once on a unit; owner
                ' 55 listed twice on unit 12 gives 2.
                For Each grupoPerson As Object In rowProp
                        If Double.Parse(grupoPerson.QuantidadeProp.ToString()) > 1 Then
                            If MensagemError(ProprietarioDuplicado) = "" Then
                                MensagemError(ProprietarioDuplicado) = "Existem proprietários duplicados nas seguintes personalizações: " & vbCrLf
                            End If
                            MensagemError(ProprietarioDuplicado) = MensagemError(ProprietarioDuplicado) & "Empresa: " & CType((Empresa), String) & " Produto: " & CType((Produto), String) & " Personalização: " & grupoPerson.Personalizacao.NumPerson & vbCrLf
                        End If

                    ' Runs for every unit/owner pair, duplicate or not. A Sucesso of True from
                    ' ExisteLancamentoCustaImovel is treated as existing entries for that owner,
                    ' which blocks the import, and its Mensagem is copied into the report.
                    resultado = ExisteLancamentoCustaImovel(Empresa, Produto, grupoPerson.Personalizacao.NumPerson, grupoPerson.Personalizacao.CodPes)
                    If resultado.Sucesso Then
                        If MensagemError(ExisteLancamentoExclusaoProp) = "" Then
                                    MensagemError(ExisteLancamentoExclusaoProp) = "Não será possivel excluir o proprietário: " & vbCrLf
                                End If
                        ' Unlike the other slots, this entry is bracketed, names the owner code,
                        ' and ends with two line breaks after the returned detail.
                        MensagemError(ExisteLancamentoExclusaoProp) = MensagemError(ExisteLancamentoExclusaoProp) & "[ Empresa: " & CType((Empresa), String) & " Produto: " & CType((Produto), String) & " Personalização: " & grupoPerson.Personalizacao.NumPerson
                        MensagemError(ExisteLancamentoExclusaoProp) = MensagemError(ExisteLancamentoExclusaoProp) & " Proprietário: " & grupoPerson.Personalizacao.CodPes & "],"
                        MensagemError(ExisteLancamentoExclusaoProp) = MensagemError(ExisteLancamentoExclusaoProp) & " existe repasse previsto/pago/aberto:" & vbCrLf & resultado.Mensagem & vbCrLf & vbCrLf
                    End If

                Next

            End If
            ' Joins every non-empty slot in index order, each followed by a line break. Categories
            ' therefore appear in constant order, whichever row triggered them.
            MensagemTotal = ""
            For Cont = 0 To UBound(MensagemError)
                If MensagemError(Cont) <> "" Then
                    MensagemTotal = MensagemTotal & MensagemError(Cont) & vbCrLf
                End If
            Next
            ' Any accumulated message makes the result a failure. With none, Sucesso keeps its
            ' initial True and Mensagem is never assigned.
            If MensagemTotal <> "" Then
                MsgRetorno.Sucesso = False
                MsgRetorno.Mensagem = MensagemTotal
            End If
            Return (MsgRetorno)

        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its original stack trace,
            ' so the caller receives every failure unchanged.
            Throw
        End Try

    End Function

#End Region

End Class
