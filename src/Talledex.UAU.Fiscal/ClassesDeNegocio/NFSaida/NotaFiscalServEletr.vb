' Loads, deletes, inserts, validates and cross-references rows of NotaFiscalServElet, keyed by
' company (Empresa_nfse) and invoice number (NumNf_nfse). Salvar feeds this instance's own
' inherited fields through PreencherInfo, which builds a fresh info object and turns empty or
' unset values into column nulls, then inserts it. Consultar, Excluir and ExcluirTodos each create
' a new NotaFiscalServElet, set a company/number filter or key and run a load or delete on it;
' only Excluir takes the key from this instance rather than from arguments. Validar inspects the
' NotaFiscalServEletr carried by a NotaFiscalSaida, not this instance. The two *Base helpers reach
' private backing fields of the immediate base type by reflection, and PreencherInfo depends on
' them.
Imports Talledex.UAU.Fiscal.Validacoes
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal.ClassesDeNegocio
Imports System.Text
Imports Talledex.UAU.Fiscal.ClassesDeNegocio.NFSaida
Namespace ClassesDeNegocio.NFSaida

    Public Class NotaFiscalServEletr
        Inherits NotaFiscalServEletInfo

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Both filters are joined with AND, so only the row for that exact company and number can
        ''' match. The returned object may hold no row at all, and the caller has to check that
        ''' before reading fields.
        ''' </summary>
        Public Function Consultar(CodigoEmpresa As Integer, NumeroNF As Integer) As NotaFiscalServElet
            Dim NotaFiscalServEletr = New NotaFiscalServElet

            NotaFiscalServEletr.Where.Empresa_nfse.Value = CodigoEmpresa
            NotaFiscalServEletr.Where.NumNf_nfse.Value = NumeroNF
            NotaFiscalServEletr.Query.Load("AND")

            Return NotaFiscalServEletr
        End Function

        ''' <summary>
        ''' The key comes from this instance's Empresa_nfse and NumNf_nfse. When LoadByPrimaryKey
        ''' finds nothing, the method returns quietly without deleting anything. Delete receives the
        ''' snapshot of the loaded row, not this instance's field values.
        ''' </summary>
        Public Sub Excluir()
            Dim NotaFiscalServEletr = New NotaFiscalServElet
            Dim NotaFiscalServEletrInfo = New NotaFiscalServEletInfo

            Try
                If NotaFiscalServEletr.LoadByPrimaryKey(Me.Empresa_nfse, Me.NumNf_nfse) Then
                    NotaFiscalServEletrInfo = NotaFiscalServEletr.GetInfoData
                    NotaFiscalServEletr.Delete(NotaFiscalServEletrInfo)
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Deletes every row matching company and number in a single statement built from the
        ''' equality filters, with nothing loaded first. Zero matches is not an error.
        ''' </summary>
        Public Sub ExcluirTodos(ByVal codigoEmpresa As Short, ByVal numNFe As Integer)
            Try
                Dim NotaFiscalServEletr = New NotaFiscalServElet
                NotaFiscalServEletr.Where.Empresa_nfse.Operator = WhereParameter.Operand.Igual
                NotaFiscalServEletr.Where.Empresa_nfse.Value = codigoEmpresa
                NotaFiscalServEletr.Where.NumNf_nfse.Operator = WhereParameter.Operand.Igual
                NotaFiscalServEletr.Where.NumNf_nfse.Value = numNFe
                NotaFiscalServEletr.Query.DeleteFromQuery("AND")
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Only inserts. No lookup or update happens here, so what happens with a key that already
        ''' exists is left to Insert.
        ''' </summary>
        Public Sub Salvar()
            Dim NotaFiscalServEletrExemplo = New NotaFiscalServElet
            Dim NotaFiscalServEletrInfo = New NotaFiscalServEletInfo

            Try
                ' The info object has to be built before Insert so that empty strings and unset
                ' values reach the database as NULL instead of as raw defaults.
                NotaFiscalServEletrInfo = PreencherInfo()
                NotaFiscalServEletrExemplo.Insert(NotaFiscalServEletrInfo)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' String columns count as null when they are Nothing or "" (String.IsNullOrEmpty). For
        ''' example, CodVerificacao_nfse = "" stores NULL, while "ABC" is copied as is. Non-string
        ''' columns use one of two different checks: IsColumnNullBase, which reads the base field by
        ''' reflection, or the inherited IsColumnNull.
        ''' </summary>
        Private Function PreencherInfo() As NotaFiscalServEletInfo
            Dim NotaFiscalServEletrInfo = New NotaFiscalServEletInfo

            Try
                ' The two key columns are copied without any null test, because every insert needs
                ' them.
                NotaFiscalServEletrInfo.Empresa_nfse = Me.Empresa_nfse
                NotaFiscalServEletrInfo.NumNf_nfse = Me.NumNf_nfse

                If String.IsNullOrEmpty(Me.CodVerificacao_nfse) Then
                    NotaFiscalServEletrInfo.SetColumnNull(Me.ColumnNames.CodVerificacao_nfse)
                Else
                    NotaFiscalServEletrInfo.CodVerificacao_nfse = Me.CodVerificacao_nfse
                End If

                If String.IsNullOrEmpty(Me.NaturezaOperacao_nfse) Then
                    NotaFiscalServEletrInfo.SetColumnNull(Me.ColumnNames.NaturezaOperacao_nfse)
                Else
                    NotaFiscalServEletrInfo.NaturezaOperacao_nfse = Me.NaturezaOperacao_nfse
                End If

                If String.IsNullOrEmpty(Me.RegimeEspecialTributacao_nfse) Then
                    NotaFiscalServEletrInfo.SetColumnNull(Me.ColumnNames.RegimeEspecialTributacao_nfse)
                Else
                    NotaFiscalServEletrInfo.RegimeEspecialTributacao_nfse = Me.RegimeEspecialTributacao_nfse
                End If

                ' IsColumnNullBase reports null only when the private base field
                ' "_OptanteSimplesNacional_nfse" holds Nothing. Any stored value, including a zero
                ' or False, is copied across.
                If IsColumnNullBase(Me.ColumnNames.OptanteSimplesNacional_nfse) Then
                    NotaFiscalServEletrInfo.SetColumnNull(NotaFiscalServEletrInfo.ColumnNames.OptanteSimplesNacional_nfse)
                Else
                    NotaFiscalServEletrInfo.OptanteSimplesNacional_nfse = Me.OptanteSimplesNacional_nfse
                End If

                If IsColumnNullBase(Me.ColumnNames.IncetivadorCultural_nfse) Then
                    NotaFiscalServEletrInfo.SetColumnNull(NotaFiscalServEletrInfo.ColumnNames.IncetivadorCultural_nfse)
                Else
                    NotaFiscalServEletrInfo.IncetivadorCultural_nfse = Me.IncetivadorCultural_nfse
                End If

                If String.IsNullOrEmpty(Me.CodTributacaoMunicipio_nfse) Then
                    NotaFiscalServEletrInfo.SetColumnNull(Me.ColumnNames.CodTributacaoMunicipio_nfse)
                Else
                    NotaFiscalServEletrInfo.CodTributacaoMunicipio_nfse = Me.CodTributacaoMunicipio_nfse
                End If

                If String.IsNullOrEmpty(Me.NumGuia_nfse) Then
                    NotaFiscalServEletrInfo.SetColumnNull(Me.ColumnNames.NumGuia_nfse)
                Else
                    NotaFiscalServEletrInfo.NumGuia_nfse = Me.NumGuia_nfse
                End If

                ' The guide payment date follows the same reflection-based null test. Validar
                ' relies on this column being null exactly when no date was given.
                If IsColumnNullBase(Me.ColumnNames.DataQuitacaoGuia_nfse) Then
                    NotaFiscalServEletrInfo.SetColumnNull(NotaFiscalServEletrInfo.ColumnNames.DataQuitacaoGuia_nfse)
                Else
                    NotaFiscalServEletrInfo.DataQuitacaoGuia_nfse = Me.DataQuitacaoGuia_nfse
                End If

                ' The substitution link (EmpresaNfSub_nfse, NumNfSub_nfse) is what
                ' ConsultaNfSaidaUtilizada searches on. If it is left null here, the row never
                ' appears in that lookup.
                If IsColumnNullBase(Me.ColumnNames.EmpresaNfSub_nfse) Then
                    NotaFiscalServEletrInfo.SetColumnNull(NotaFiscalServEletrInfo.ColumnNames.EmpresaNfSub_nfse)
                Else
                    NotaFiscalServEletrInfo.EmpresaNfSub_nfse = Me.EmpresaNfSub_nfse
                End If

                If IsColumnNullBase(Me.ColumnNames.NumNfSub_nfse) Then
                    NotaFiscalServEletrInfo.SetColumnNull(NotaFiscalServEletrInfo.ColumnNames.NumNfSub_nfse)
                Else
                    NotaFiscalServEletrInfo.NumNfSub_nfse = Me.NumNfSub_nfse
                End If

                If String.IsNullOrEmpty(Me.CEIObra_nfse) Then
                    NotaFiscalServEletrInfo.SetColumnNull(Me.ColumnNames.CEIObra_nfse)
                Else
                    NotaFiscalServEletrInfo.CEIObra_nfse = Me.CEIObra_nfse
                End If

                If String.IsNullOrEmpty(Me.CodigoART_nfse) Then
                    NotaFiscalServEletrInfo.SetColumnNull(Me.ColumnNames.CodigoART_nfse)
                Else
                    NotaFiscalServEletrInfo.CodigoART_nfse = Me.CodigoART_nfse
                End If

                If String.IsNullOrEmpty(Me.MatriculaObraPrefeitura_nfse) Then
                    NotaFiscalServEletrInfo.SetColumnNull(Me.ColumnNames.MatriculaObraPrefeitura_nfse)
                Else
                    NotaFiscalServEletrInfo.MatriculaObraPrefeitura_nfse = Me.MatriculaObraPrefeitura_nfse
                End If

                If String.IsNullOrEmpty(Me.ChaveNFSe_nfse) Then
                    NotaFiscalServEletrInfo.SetColumnNull(Me.ColumnNames.ChaveNFSe_nfse)
                Else
                    NotaFiscalServEletrInfo.ChaveNFSe_nfse = Me.ChaveNFSe_nfse
                End If

                ' AmbienteEmissao_nfse is the one non-key column copied with no null test, so the
                ' row always carries this instance's current value, even when it was never set.
                NotaFiscalServEletrInfo.AmbienteEmissao_nfse = Me.AmbienteEmissao_nfse

                If String.IsNullOrEmpty(Me.STCBS_nfse) Then
                    NotaFiscalServEletrInfo.SetColumnNull(Me.ColumnNames.STCBS_nfse)
                Else
                    NotaFiscalServEletrInfo.STCBS_nfse = Me.STCBS_nfse
                End If

                ' From here on the numeric columns use the inherited IsColumnNull instead of the
                ' reflection-based IsColumnNullBase used earlier in this method.
                If Me.IsColumnNull(Me.ColumnNames.NumSTCBS_nfse) Then
                    NotaFiscalServEletrInfo.SetColumnNull(Me.ColumnNames.NumSTCBS_nfse)
                Else
                    NotaFiscalServEletrInfo.NumSTCBS_nfse = Me.NumSTCBS_nfse
                End If

                If String.IsNullOrEmpty(Me.ClassTribCBS_nfse) Then
                    NotaFiscalServEletrInfo.SetColumnNull(Me.ColumnNames.ClassTribCBS_nfse)
                Else
                    NotaFiscalServEletrInfo.ClassTribCBS_nfse = Me.ClassTribCBS_nfse
                End If

                If Me.IsColumnNull(Me.ColumnNames.NumCTCBS_nfse) Then
                    NotaFiscalServEletrInfo.SetColumnNull(Me.ColumnNames.NumCTCBS_nfse)
                Else
                    NotaFiscalServEletrInfo.NumCTCBS_nfse = Me.NumCTCBS_nfse
                End If

                If String.IsNullOrEmpty(Me.STCBSReg_nfse) Then
                    NotaFiscalServEletrInfo.SetColumnNull(Me.ColumnNames.STCBSReg_nfse)
                Else
                    NotaFiscalServEletrInfo.STCBSReg_nfse = Me.STCBSReg_nfse
                End If

                If Me.IsColumnNull(Me.ColumnNames.NumSTCBSReg_nfse) Then
                    NotaFiscalServEletrInfo.SetColumnNull(Me.ColumnNames.NumSTCBSReg_nfse)
                Else
                    NotaFiscalServEletrInfo.NumSTCBSReg_nfse = Me.NumSTCBSReg_nfse
                End If

                If String.IsNullOrEmpty(Me.ClassTribCBSReg_nfse) Then
                    NotaFiscalServEletrInfo.SetColumnNull(Me.ColumnNames.ClassTribCBSReg_nfse)
                Else
                    NotaFiscalServEletrInfo.ClassTribCBSReg_nfse = Me.ClassTribCBSReg_nfse
                End If

                If Me.IsColumnNull(Me.ColumnNames.NumCTCBSReg_nfse) Then
                    NotaFiscalServEletrInfo.SetColumnNull(Me.ColumnNames.NumCTCBSReg_nfse)
                Else
                    NotaFiscalServEletrInfo.NumCTCBSReg_nfse = Me.NumCTCBSReg_nfse
                End If

                ' CodigoTiop_nfse and TipoOperacao_nfse also go through IsColumnNull, so their
                ' null state comes from the inherited null tracking and not from the base field's
                ' contents.
                If Me.IsColumnNull(Me.ColumnNames.CodigoTiop_nfse) Then
                    NotaFiscalServEletrInfo.SetColumnNull(Me.ColumnNames.CodigoTiop_nfse)
                Else
                    NotaFiscalServEletrInfo.CodigoTiop_nfse = Me.CodigoTiop_nfse
                End If

                If Me.IsColumnNull(Me.ColumnNames.TipoOperacao_nfse) Then
                    NotaFiscalServEletrInfo.SetColumnNull(Me.ColumnNames.TipoOperacao_nfse)
                Else
                    NotaFiscalServEletrInfo.TipoOperacao_nfse = Me.TipoOperacao_nfse
                End If

                Return NotaFiscalServEletrInfo
            Catch ex As Exception
                ' A bare Throw keeps the original stack trace for the caller.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Resultado starts as successful. Each failed rule adds its message and clears Sucesso, so
        ''' every failure is reported together instead of stopping at the first. The data checked is
        ''' nfSaida.NotaFiscalServEletr, never this instance.
        ''' </summary>
        Public Function Validar(ByVal nfSaida As NotaFiscalSaida) As ResultadoExecucao
            Dim Resultado = New ResultadoExecucao
            Dim Validacoes = New ValidacoesNotaFiscal
            Dim NotaFiscalServEletr = New NotaFiscalServElet
            Dim Msg = New StringBuilder

            Try
                Resultado.Sucesso = True

                'DIRPF-258
                If Not Validacoes.FoiInformadoNaturezaOperacao(nfSaida.NotaFiscalServEletr.NaturezaOperacao_nfse) Then
                    Resultado.AddMensagem("É obrigatório o preenchimento da natureza da operação da nota fiscal no cadastro do código de serviço.")
                    Resultado.Sucesso = False
                End If

                '12448
                If (Validacoes.FoiInformadoGuiaISS(nfSaida.NotaFiscalServEletr.NumGuia_nfse) And nfSaida.NotaFiscalServEletr.IsColumnNull("DataQuitacaoGuia_nfse")) Then
                    Resultado.AddMensagem("É obrigatório o preenchimento da data de pagamento da guia do ISS.")
                    Resultado.Sucesso = False
                End If

                ' In VB, Not binds tighter than And, so this reads as (no guide number) And (date
                ' present). The non-short-circuit And evaluates both sides every time.
                If Not Validacoes.FoiInformadoGuiaISS(nfSaida.NotaFiscalServEletr.NumGuia_nfse) And nfSaida.NotaFiscalServEletr.IsColumnNull("DataQuitacaoGuia_nfse") = False Then
                    Resultado.AddMensagem("É obrigatório o preenchimento do número da guia do ISS.")
                    Resultado.Sucesso = False
                End If

                Return Resultado

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Finds other invoices whose substitution link (EmpresaNfSub_nfse, NumNfSub_nfse) points
        ''' at the given company and number. The result holds the joined NotasFiscais and Pessoas
        ''' columns, loaded into the default view. Because the joins are inner joins, a link whose
        ''' invoice or person row is missing is not returned.
        ''' </summary>
        Public Function ConsultaNfSaidaUtilizada(ByVal codigoEmpresa As Integer, ByVal numeroNF As Integer) As NotaFiscalServElet
            Dim NotaFiscalServEletr = New NotaFiscalServElet
            Dim SQL As String

            Try
                SQL = String.Format("SELECT EmpresaEscr_nf, Empresa_nf, Num_nf, NumNfAux_nf, Tipo_nf, Especie_nf, Serie_nf, CodPes_nf, Nome_pes, NfEletronica_nf 
                           FROM NotaFiscalServElet 
                           INNER JOIN NotasFiscais  
                                ON NotasFiscais.Empresa_nf = NotaFiscalServElet.Empresa_nfse 
                                AND NotasFiscais.Num_nf = NotaFiscalServElet.NumNf_nfse 
                           INNER JOIN Pessoas 
                                ON NotasFiscais.CodPes_nf = Pessoas.Cod_pes                  
                            WHERE EmpresaNfSub_nfse = {0} 
                                AND NumNfSub_nfse = {1}
                                AND CAST(Empresa_nfse AS VARCHAR) + '-' + CAST(NumNf_nfse AS VARCHAR) <> '{2}-{3}'", codigoEmpresa, numeroNF, codigoEmpresa, numeroNF)

                NotaFiscalServEletr.loadDefaultView(SQL)

                Return NotaFiscalServEletr

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Looks up the private instance field named "_" plus the column name one level above the
        ''' runtime type. If a class derived from this one calls it, that level is this class rather
        ''' than the info class. If no such field exists, GetField returns Nothing and the GetValue
        ''' call throws.
        ''' </summary>
        Public Function IsColumnNullBase(ByVal columnName As String) As Boolean
            If IsNothing(Me.GetType().BaseType().GetField("_" + columnName, System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance).GetValue(Me)) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Uses the same "_" plus column name field lookup as IsColumnNullBase, with the same
        ''' failure when the field is missing.
        ''' </summary>
        Public Sub SetColumnNullBase(ByVal columnName As String)
            Dim fi As System.Reflection.FieldInfo = Me.GetType().BaseType().GetField("_" + columnName, System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
            ' An Int64 field is given CLng(Nothing), which is 0. Every other field type is set to
            ' Nothing.
            If fi.FieldType.Name = "Int64" Then
                fi.SetValue(Me, CLng(Nothing))
            Else
                fi.SetValue(Me, Nothing)
            End If
        End Sub

    End Class

End Namespace
