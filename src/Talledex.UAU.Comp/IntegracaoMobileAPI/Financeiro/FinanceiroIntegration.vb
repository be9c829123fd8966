' Answers queries about banks, bank accounts, payment forms and payment types, and returns plain
' models instead of repository objects. The two account queries build SQL text with the user name
' and company codes written into it, pass it to a Bancos instance, and get back typed lists whose
' property names match the selected columns. The two payment queries load the full list from
' FormasPagamento or TiposPagamento, narrow it in memory by an optional type and bank, then copy
' each item into a DTO. No state is kept between calls.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Financeiro.Model

Namespace IntegracaoMobileAPI.Financeiro
''' <summary>
''' Componente de integração Mobile com o Service Wcf
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class FinanceiroIntegration

    ''' <summary>
    ''' Lists each distinct bank that, in any of the given companies, has at least one account with
    ''' AtInat_banco 0 that has no BancoContaUsuarios row for this user. A bank with two such
    ''' accounts appears once because of DISTINCT. A bank whose every account has a
    ''' BancoContaUsuarios row for this user is left out.
    ''' </summary>
    Public Function ConsultarBancosPorEmpresaUsuario(ByVal usuarioLogado As String, ByVal empresas As List(Of Int32)) As List(Of BancosPorUsuarioModel)

        Dim result As New List(Of BancosPorUsuarioModel)
        Dim bancos As New Bancos

        ' Single quotes in the user name are doubled, so a'b becomes a''b and the quoted literal
        ' stays closed. Company codes are joined with commas, so {1, 5} gives IN (1,5), which
        ' means the list must hold at least one code.
        Dim sqlBanco As String = String.Format("SELECT *
                        FROM   (
                                   SELECT DISTINCT Bancos.* 
                                   FROM   Bancos
                                          INNER JOIN CCorrente
                                               ON  Bancos.Numero_banco = CCorrente.Numero_banco
                                               AND CCorrente.AtInat_banco = 0	
                                   WHERE  (
                                              NOT EXISTS (
                                                  SELECT BancoContaUsuarios.Banco_BcoCont
                                                  FROM   BancoContaUsuarios WITH(NOLOCK)
                                                  WHERE  Usuario_BcoCont = '{0}'
                                                         AND CCorrente.Empresa_banco = BancoContaUsuarios.Empresa_BcoCont
                                                         AND CCorrente.Numero_banco = BancoContaUsuarios.Banco_BcoCont
                                                         AND CCorrente.Conta_banco = BancoContaUsuarios.Conta_BcoCont
                                              )
                                          )                                            
                                                
                                          AND CCorrente.Empresa_banco IN ({1})
                               ) AS Bancos",
                                Replace(usuarioLogado, "'", "''"),
                                String.Join(",", empresas.ToArray))
        'se tiver restrição realiza uma outra validação
        Return bancos.ToList(Of BancosPorUsuarioModel)(sqlBanco)
    End Function

    ''' <summary>
    ''' Uses the same account filter as ConsultarBancosPorEmpresaUsuario, limited to one bank
    ''' number. It returns one row per account, with the account number, description and convenio.
    ''' </summary>
    Public Function ConsultarContasBanco(ByVal usuarioLogado As String, ByVal empresas As List(Of Int32), ByVal codBanco As Int32) As List(Of ContaCorrentePorEmpresaUsuario)

        Dim result As New List(Of ContaCorrentePorEmpresaUsuario)
        Dim bancos As New Bancos

        ' The LEFT JOIN keeps accounts that have no Convenio row of type 'P' for the same company,
        ' bank, agency and account, and such accounts come back without a Convenio_cnv value.
        Dim sqlBanco As String = String.Format("SELECT *
                        FROM   (
                                   SELECT DISTINCT 
                                        Bancos.*,  
			                            CCorrente.Conta_banco, CCorrente.Descri_banco,
			                            Convenio.Convenio_cnv
                                   FROM   Bancos
                                        INNER JOIN CCorrente
                                            ON  Bancos.Numero_banco = CCorrente.Numero_banco
                                            AND CCorrente.AtInat_banco = 0	
                                        LEFT JOIN Convenio
						                    ON Empresa_cnv = Empresa_banco
						                    AND Banco_cnv = Bancos.Numero_banco
						                    AND Agencia_cnv = Agencia_banco
						                    AND Conta_cnv = Conta_banco
						                    AND Tipo_cnv = 'P'
                                   WHERE  (
                                              NOT EXISTS (
                                                  SELECT BancoContaUsuarios.Banco_BcoCont
                                                  FROM   BancoContaUsuarios WITH(NOLOCK)
                                                  WHERE  Usuario_BcoCont = '{0}'
                                                         AND CCorrente.Empresa_banco = BancoContaUsuarios.Empresa_BcoCont
                                                         AND CCorrente.Numero_banco = BancoContaUsuarios.Banco_BcoCont
                                                         AND CCorrente.Conta_banco = BancoContaUsuarios.Conta_BcoCont
                                              )
                                          )                                            
                                                
                                          AND CCorrente.Empresa_banco IN ({1})
                                          AND Bancos.Numero_banco = {2}
                               ) AS Bancos",
                               Replace(usuarioLogado, "'", "''"),
                               String.Join(",", empresas.ToArray),
                               codBanco)

        'se tiver restrição realiza uma outra validação
        Return bancos.ToList(Of ContaCorrentePorEmpresaUsuario)(sqlBanco)
    End Function

    ''' <summary>
    ''' Returns payment forms, optionally narrowed by type and bank. A Byte or Int32 compared with
    ''' Nothing is compared with 0, so passing 0 skips that filter.
    ''' </summary>
    Public Function ConsultarFormasPagamento(ByVal tipo As Byte, ByVal banco As Int32) As List(Of FormaPagamentoDTO)
        Try

            Dim query As List(Of FormasPagamento) = New FormasPagamento().RetornarFormasPagamento().ToList

            ' Example: tipo 2 with banco 0 keeps every form of type 2 for any bank. tipo 0 with
            ' banco 0 returns the whole list.
            If tipo <> Nothing Then
                query = query.FindAll(Function(x) x.TipoFormaPagamento = tipo)
            End If

            If banco <> Nothing Then
                query = query.FindAll(Function(x) x.Banco = banco)
            End If

            ' Each form is copied into a FormaPagamentoDTO in constructor order: bank, electronic
            ' form, description, type and HabilitarTipoRiscoSacado.
            Return query.Select(Function(x) New FormaPagamentoDTO(x.Banco, x.FormaPgtoEletronico, x.DescricaoPagamento, x.TipoFormaPagamento, x.HabilitarTipoRiscoSacado)).ToList
        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its original stack trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Applies the same filtering rules as ConsultarFormasPagamento to TiposPagamento, so 0 for
    ''' tipo or banco means no filter on that value.
    ''' </summary>
    Public Function ConsultarTiposPagamento(ByVal tipo As Byte, ByVal banco As Int32) As List(Of TipoFormaPagamentoDTO)
        Try

            Dim query As List(Of TiposPagamento) = New TiposPagamento().RetornarTiposPagamento().ToList

            If tipo <> Nothing Then
                query = query.FindAll(Function(x) x.TipoFormaPagamento = tipo)
            End If

            If banco <> Nothing Then
                query = query.FindAll(Function(x) x.Banco = banco)
            End If

            ' No risk flag is copied here, because TipoFormaPagamentoDTO holds only the bank, the
            ' electronic type, the description and the type.
            Return query.Select(Function(x) New TipoFormaPagamentoDTO(x.Banco, x.TipoPgtoEletronico, x.DescricaoPagamento, x.TipoFormaPagamento)).ToList
        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its original stack trace.
            Throw
        End Try
    End Function

End Class
End Namespace
