' Moves this object's own field values into a fresh NotaFiscalEletInfo and persists it through the
' NotaFiscalElet repository: Salvar inserts or alters depending on whether the key already exists,
' and the Excluir overloads load by primary key before deleting. PreencherInfo decides which
' columns are written as null. Empty strings become column nulls, except the NF-e key, which
' becomes an empty string. Non-string columns are checked through IsColumnNullBase, which reads
' the base class's private backing fields by reflection. Validar applies ValidacoesNotaFiscal
' rules and gathers every failure into one ResultadoExecucao.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal.ClassesDeNegocio.NFSaida
Imports Talledex.UAU.Fiscal.Validacoes
Imports Talledex.UAU.Comp

Namespace ClassesDeNegocio.NFSaida
Public Class NotaFiscalEletr
	Inherits NotaFiscalEletInfo

    Public Function Consultar(ByVal CodigoEmpresa As Integer, ByVal NumeroNF As Integer) As NotaFiscalElet
        Dim repositorio As New NotaFiscalElet
        repositorio.Where.Empresa_nfe.Value = CodigoEmpresa
        repositorio.Where.NumNf_nfe.Value = NumeroNF
        ' The two Where values are combined with AND. The repository itself is returned, carrying
        ' the loaded rows.
        repositorio.Query.Load("AND")
        Return repositorio
    End Function


    Public Sub Excluir()

        Dim repositorio As New NotaFiscalElet
        Dim info As New NotaFiscalEletInfo
        Try

            ' Uses this instance's own key fields. When no row matches, nothing is deleted and no
            ' error is raised.
            If repositorio.LoadByPrimaryKey(Empresa_nfe, NumNf_nfe) Then
                info = repositorio.GetInfoData
                repositorio.Delete(info)
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Public Sub Excluir(ByVal codigoEmpresa As Integer, ByVal numeroNota As Integer)

        Dim repositorio As New NotaFiscalElet
        Dim info As New NotaFiscalEletInfo

        Try
            ' CShort throws an OverflowException for company codes outside the Short range, for
            ' example 40000, before any lookup happens.
            If repositorio.LoadByPrimaryKey(CShort(codigoEmpresa), numeroNota) Then
                info = repositorio.GetInfoData

                repositorio.Delete(info)

            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Public Sub Salvar()

        Dim repositorio As New NotaFiscalElet
        Dim info As New NotaFiscalEletInfo

        Try
            info = PreencherInfo()

            ' An existing key means the row is altered in place. Otherwise a new row is inserted,
            ' so Salvar can be called repeatedly for the same note.
            If Not repositorio.LoadByPrimaryKey(info.Empresa_nfe, info.NumNf_nfe) Then
                repositorio.Insert(info)
            Else
                repositorio.Alter(info)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Function PreencherInfo() As NotaFiscalEletInfo
        Dim info As New NotaFiscalEletInfo
        Try

            info.Empresa_nfe = Empresa_nfe
            info.NumNf_nfe = NumNf_nfe

            ' Unlike the other text columns, a missing NF-e key is stored as an empty string
            ' rather than as a null.
            If String.IsNullOrEmpty(ChaveNFe_nfe) Then
                info.ChaveNFe_nfe = ""
            Else
                info.ChaveNFe_nfe = ChaveNFe_nfe
            End If

            If String.IsNullOrEmpty(ObsCancelamentoNFe_nfe) Then
                info.SetColumnNull(ColumnNames.ObsCancelamentoNFe_nfe)
            Else
                info.ObsCancelamentoNFe_nfe = ObsCancelamentoNFe_nfe
            End If

            If String.IsNullOrEmpty(NaturezaOperacaoNFe_nfe) Then
                info.SetColumnNull(ColumnNames.NaturezaOperacaoNFe_nfe)
            Else
                info.NaturezaOperacaoNFe_nfe = NaturezaOperacaoNFe_nfe
            End If

            If String.IsNullOrEmpty(ObsNFe_nfe) Then
                info.SetColumnNull(ColumnNames.ObsNFe_nfe)
            Else
                info.ObsNFe_nfe = ObsNFe_nfe
            End If

            ' Situacao_nfe and CRT_nfe are copied as they are, with no null check.
            info.Situacao_nfe = Situacao_nfe

            If String.IsNullOrEmpty(Protocolo_nfe) Then
                info.SetColumnNull(ColumnNames.Protocolo_nfe)
            Else
                info.Protocolo_nfe = Protocolo_nfe
            End If

            info.CRT_nfe = CRT_nfe

            If String.IsNullOrEmpty(ArquivoXML_nfe) Then
                info.SetColumnNull(ColumnNames.ArquivoXML_nfe)
            Else
                info.ArquivoXML_nfe = ArquivoXML_nfe
            End If

            If String.IsNullOrEmpty(ProtocoloCancelamento_nfe) Then
                info.SetColumnNull(ColumnNames.ProtocoloCancelamento_nfe)
            Else
                info.ProtocoloCancelamento_nfe = ProtocoloCancelamento_nfe
            End If

            If String.IsNullOrEmpty(ArquivoCanceladoXML_nfe) Then
                info.SetColumnNull(ColumnNames.ArquivoCanceladoXML_nfe)
            Else
                info.ArquivoCanceladoXML_nfe = ArquivoCanceladoXML_nfe
            End If

            ' These columns are tested for null on the base class's backing fields rather than by
            ' string emptiness. A Nullable backing field with no value counts as null here.
            If IsColumnNullBase(ColumnNames.ExigibilidadeISS_nfe) Then
                info.SetColumnNull(info.ColumnNames.ExigibilidadeISS_nfe)
            Else
                info.ExigibilidadeISS_nfe = ExigibilidadeISS_nfe
            End If

            If IsColumnNullBase(ColumnNames.IncentivoFiscalISS_nfe) Then
                info.SetColumnNull(info.ColumnNames.IncentivoFiscalISS_nfe)
            Else
                info.IncentivoFiscalISS_nfe = IncentivoFiscalISS_nfe
            End If

            If IsColumnNullBase(ColumnNames.NumSeqCancelamentoNFe_nfe) Then
                info.SetColumnNull(info.ColumnNames.NumSeqCancelamentoNFe_nfe)
            Else
                info.NumSeqCancelamentoNFe_nfe = NumSeqCancelamentoNFe_nfe
            End If

            If IsColumnNullBase(ColumnNames.TipoNFCredito_nfe) Then
                info.SetColumnNull(info.ColumnNames.TipoNFCredito_nfe)
            Else
                info.TipoNFCredito_nfe = TipoNFCredito_nfe
            End If

            If IsColumnNullBase(ColumnNames.TipoDebito_nfe) Then
                info.SetColumnNull(info.ColumnNames.TipoDebito_nfe)
            Else
                info.TipoDebito_nfe = TipoDebito_nfe
            End If

            If IsColumnNullBase(ColumnNames.FinalidadeNFe_nfe) Then
                info.SetColumnNull(info.ColumnNames.FinalidadeNFe_nfe)
            Else
                info.FinalidadeNFe_nfe = FinalidadeNFe_nfe
            End If

            Return info

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Looks up the private field "_" plus the column name on the base type of the runtime type. A
    ''' Nullable field without a value boxes to Nothing and reports True. A plain value-type field
    ''' never does. If no field has that name, GetField returns Nothing and the GetValue call
    ''' throws.
    ''' </summary>
    Public Function IsColumnNullBase(ByVal columnName As String) As Boolean
        If IsNothing(MyBase.GetType().BaseType.GetField("_" & columnName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(Me)) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub SetColumnNullBase(ByVal columnName As String)
        Dim field As System.Reflection.FieldInfo = MyBase.GetType().BaseType.GetField("_" & columnName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)

        ' Only a plain Int64 field is reset to 0 here, so a field named _X of type Long becomes 0.
        ' A Nullable(Of Long) field has a type name other than "Int64" and takes the other branch.
        ' That branch sets Nothing, which gives the type's default.
        If field.FieldType.Name = "Int64" Then
            field.SetValue(Me, CLng(Nothing))
        Else
            field.SetValue(Me, Nothing)
        End If
    End Sub

    Public Function Validar(ByVal nfSaida As NotaFiscalSaida) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim validacoes As New ValidacoesNotaFiscal
        Dim builder As New Text.StringBuilder

        Try
            ' Validation starts as successful. Each failed rule adds its message and clears
            ' Sucesso, so both problems can be reported in one pass.
            resultado.Sucesso = True

            If Not validacoes.FoiInformadoNaturezaOperacao(nfSaida.NotaFiscalEletr.NaturezaOperacaoNFe_nfe) Then
                resultado.AddMensagem("É obrigatório o preenchimento da natureza da operação da nota fiscal.")
                resultado.Sucesso = False
            End If

            ' And evaluates both checks. The status message appears only when the status is
            ' rejected and the note is flagged as electronic through nfSaida.xw.
            If Not validacoes.ValidarStatusNFe(nfSaida.NotaFiscalEletr.Situacao_nfe) And validacoes.SeNotaFiscalEletronica(nfSaida.xw.NfEletronica_nf) Then
                builder.AppendLine("Somente pode ser alterado o status da NF-e para")
                builder.AppendLine(" 0 - Normal  : Quando for uma nota para ser enviada para a SEFAZ;")
                builder.AppendLine(" 4 - Externa : Quando for uma NF-e lançada em um sistema externo;")
                builder.AppendLine("Modifique o status da NF-e.")

                resultado.AddMensagem(builder.ToString)
                resultado.Sucesso = False
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
End Namespace
