' Persists the fiscal observations of an incoming invoice and the ICMS adjustment obligations
' attached to each observation. NotaFiscalEntObsLanc handles observation rows keyed by company,
' invoice number and Num_nfeol. NotaFiscalEntOutrasObrigacoes handles obligation rows, which point
' back to their observation through NumNfeol_nfeob and add their own Num_nfeob. Both classes hold
' column values in inherited fields, copy them into a new info object for inserts, and delete by
' setting equality conditions on a data-access object. The observation class's Consultar reads
' both levels at once through outer joins.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Text
Imports UAUADODB


Namespace ClassesDeNegocio.NFEntrada

    ''' <summary>
    ''' An obligation row is identified by four values together: company, invoice, observation
    ''' number and obligation number.
    ''' </summary>
    Public Class NotaFiscalEntOutrasObrigacoes

        Inherits NotasFiscaisEntOutrasObrigacoesInfo


        Public Sub Salvar()

            Dim _NotasFiscaisEntOutrasObrigacoes As New NotasFiscaisEntOutrasObrigacoes
            Dim _NotasFiscaisEntOutrasObrigacoesInfo As New NotasFiscaisEntOutrasObrigacoesInfo


            Try
                ' Always inserts. There is no lookup first, so saving a key that already exists is
                ' never turned into an update.
                _NotasFiscaisEntOutrasObrigacoesInfo = PreencherInfo()

                _NotasFiscaisEntOutrasObrigacoes.Insert(_NotasFiscaisEntOutrasObrigacoesInfo)

            Catch ex As Exception
                Throw

            End Try

        End Sub

        Public Sub Excluir()

            Try
                Dim _NotasFiscaisEntOutrasObrigacoes As New NotasFiscaisEntOutrasObrigacoes

                ' All four conditions use the equality operand, so only rows matching every one of
                ' this object's key fields are targeted.
                _NotasFiscaisEntOutrasObrigacoes.Where.Empresa_nfeob.Operator = WhereParameter.Operand.Igual
                _NotasFiscaisEntOutrasObrigacoes.Where.Empresa_nfeob.Value = MyBase.Empresa_nfeob

                _NotasFiscaisEntOutrasObrigacoes.Where.NumNfeol_nfeob.Operator = WhereParameter.Operand.Igual
                _NotasFiscaisEntOutrasObrigacoes.Where.NumNfeol_nfeob.Value = MyBase.NumNfeol_nfeob

                _NotasFiscaisEntOutrasObrigacoes.Where.NumNfe_nfeob.Operator = WhereParameter.Operand.Igual
                _NotasFiscaisEntOutrasObrigacoes.Where.NumNfe_nfeob.Value = MyBase.NumNfe_nfeob

                _NotasFiscaisEntOutrasObrigacoes.Where.Num_nfeob.Operator = WhereParameter.Operand.Igual
                _NotasFiscaisEntOutrasObrigacoes.Where.Num_nfeob.Value = MyBase.Num_nfeob

                _NotasFiscaisEntOutrasObrigacoes.Query.DeleteFromQuery()

            Catch ex As Exception
                Throw ex

            End Try

        End Sub

        ''' <summary>
        ''' Exclui registros de outras obrigações por código da empresa e número da NF-e.
        ''' </summary>
        ''' <param name="codigoEmpresa"></param>
        ''' <param name="numNFe"></param>
        ''' <remarks></remarks>
        Public Shared Sub ExcluirTodos(ByVal codigoEmpresa As Short, ByVal numNFe As Integer)

            ' Filtering only by company and invoice removes the obligations of every observation
            ' on that invoice. For example, company 1 and invoice 500 clears the obligations under
            ' observations 1, 2 and any others in one statement.
            Try

                Dim notasFiscaisEntOutrasObrigacoes As New NotasFiscaisEntOutrasObrigacoes

                notasFiscaisEntOutrasObrigacoes.Where.Empresa_nfeob.Operator = WhereParameter.Operand.Igual
                notasFiscaisEntOutrasObrigacoes.Where.Empresa_nfeob.Value = codigoEmpresa

                notasFiscaisEntOutrasObrigacoes.Where.NumNfe_nfeob.Operator = WhereParameter.Operand.Igual
                notasFiscaisEntOutrasObrigacoes.Where.NumNfe_nfeob.Value = numNFe

                notasFiscaisEntOutrasObrigacoes.Query.DeleteFromQuery()

            Catch ex As Exception

                Throw ex

            End Try

        End Sub

        ''' <summary>
        ''' NotasFiscaisEntObsLanc feeds the NumNfeol_nfeob condition and
        ''' NotasFiscaisEntOutrasObrigacoes feeds Num_nfeob. The loaded data-access object itself is
        ''' returned, so the caller reads the matching row through it.
        ''' </summary>
        Public Function Consultar(ByVal CodigoEmpresa As Integer, _
                                  ByVal NumeroNotaFiscal As Integer, _
                                  ByVal NotasFiscaisEntObsLanc As Integer, _
                                  ByVal NotasFiscaisEntOutrasObrigacoes As Integer) As NotasFiscaisEntOutrasObrigacoes

            Try

                Dim _NotasFiscaisEntOutrasObrigacoes As New NotasFiscaisEntOutrasObrigacoes

                _NotasFiscaisEntOutrasObrigacoes.Where.Empresa_nfeob.Value = CodigoEmpresa
                _NotasFiscaisEntOutrasObrigacoes.Where.NumNfe_nfeob.Value = NumeroNotaFiscal
                _NotasFiscaisEntOutrasObrigacoes.Where.NumNfeol_nfeob.Value = NotasFiscaisEntObsLanc
                _NotasFiscaisEntOutrasObrigacoes.Where.Num_nfeob.Value = NotasFiscaisEntOutrasObrigacoes

                _NotasFiscaisEntOutrasObrigacoes.Query.Load()

                Return _NotasFiscaisEntOutrasObrigacoes

            Catch ex As Exception
                Throw ex

            End Try

        End Function

        ''' <summary>
        ''' Copies all ten columns, the four keys plus the adjustment code, description and ICMS
        ''' values, into the new info object that Salvar inserts.
        ''' </summary>
        Private Function PreencherInfo() As NotasFiscaisEntOutrasObrigacoesInfo

            Dim _NotasFiscaisEntOutrasObrigacoesInfo As New NotasFiscaisEntOutrasObrigacoesInfo

            Try

                _NotasFiscaisEntOutrasObrigacoesInfo.Empresa_nfeob = MyBase.Empresa_nfeob
                _NotasFiscaisEntOutrasObrigacoesInfo.NumNfe_nfeob = MyBase.NumNfe_nfeob
                _NotasFiscaisEntOutrasObrigacoesInfo.NumNfeol_nfeob = MyBase.NumNfeol_nfeob
                _NotasFiscaisEntOutrasObrigacoesInfo.Num_nfeob = MyBase.Num_nfeob
                _NotasFiscaisEntOutrasObrigacoesInfo.CodigoTaai_nfeob = MyBase.CodigoTaai_nfeob
                _NotasFiscaisEntOutrasObrigacoesInfo.DescrCompl_nfeob = MyBase.DescrCompl_nfeob
                _NotasFiscaisEntOutrasObrigacoesInfo.PorcICMS_nfeob = MyBase.PorcICMS_nfeob
                _NotasFiscaisEntOutrasObrigacoesInfo.ValBaseIcms_nfeob = MyBase.ValBaseIcms_nfeob
                _NotasFiscaisEntOutrasObrigacoesInfo.ValIcms_nfeob = MyBase.ValIcms_nfeob
                _NotasFiscaisEntOutrasObrigacoesInfo.ValOutros_nfeob = MyBase.ValOutros_nfeob

                Return _NotasFiscaisEntOutrasObrigacoesInfo

            Catch ex As Exception
                Throw
            End Try

        End Function

        Public Sub SetColumnNullBase(ByVal columnName As String)

            Dim myFieldInfo As System.Reflection.FieldInfo

            ' BaseType is NotasFiscaisEntOutrasObrigacoesInfo. columnName must match one of its
            ' private fields once the underscore is prefixed.
            myFieldInfo = MyBase.GetType().BaseType.GetField("_" + columnName, System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)

            If myFieldInfo.FieldType.Name = "Int64" Then
                ' CLng(Nothing) is 0, so an Int64 field is zeroed. Other fields receive Nothing.
                myFieldInfo.SetValue(Me, CLng(Nothing))
            Else
                myFieldInfo.SetValue(Me, Nothing)
            End If

        End Sub


    End Class

    ''' <summary>
    ''' Observation rows are keyed by company, invoice and Num_nfeol. Obligation rows refer back to
    ''' them through NumNfeol_nfeob.
    ''' </summary>
    Public Class NotaFiscalEntObsLanc
        Inherits NotasFiscaisEntObsLancInfo


        Public Sub Salvar()

            Dim _NotasFiscaisEntObsLanc As New NotasFiscaisEntObsLanc
            Dim _NotasFiscaisEntObsLancInfo As New NotasFiscaisEntObsLancInfo


            Try
                ' As with obligations, this always inserts a new row from the copied fields, with
                ' no existence check.
                _NotasFiscaisEntObsLancInfo = PreencherInfo()

                _NotasFiscaisEntObsLanc.Insert(_NotasFiscaisEntObsLancInfo)

            Catch ex As Exception
                Throw

            End Try

        End Sub

        ''' <summary>
        ''' The arguments decide what is deleted, not the instance's fields: every observation of
        ''' the invoice goes, whatever its Num_nfeol. Obligation rows live in another table and are
        ''' not touched here.
        ''' </summary>
        Public Sub Excluir(ByVal CodigoEmpresa As Integer, ByVal NumeroNota As Integer)

            Try
                Dim _NotasFiscaisEntObsLanc As New NotasFiscaisEntObsLanc


                _NotasFiscaisEntObsLanc.Where.Empresa_nfeol.Operator = WhereParameter.Operand.Igual
                _NotasFiscaisEntObsLanc.Where.Empresa_nfeol.Value = CodigoEmpresa

                _NotasFiscaisEntObsLanc.Where.NumNfe_nfeol.Operator = WhereParameter.Operand.Igual
                _NotasFiscaisEntObsLanc.Where.NumNfe_nfeol.Value = NumeroNota

                _NotasFiscaisEntObsLanc.Query.DeleteFromQuery()

            Catch ex As Exception
                Throw ex

            End Try

        End Sub

        Public Function Consultar(ByVal CodigoEmpresa As Integer, ByVal NumeroNotaFiscal As Integer) As Recordset
            Dim _Sql As New System.Text.StringBuilder
            Dim _NotasFiscaisEntObsLanc As New NotasFiscaisEntObsLanc

            Try

                ' Left joins keep every observation even when it has no obligation, no observation
                ' description or no adjustment description; those columns come back null.
                _Sql.AppendLine("SELECT Empresa_nfeol, NumNfe_nfeol, Num_nfeol, CodigoTolf_nfeol, Descr_tolf, DescrCompl_nfeol, ")
                _Sql.AppendLine("   NumNfe_nfeob, Num_nfeob, CodigoTaai_nfeob, Descricao_taai, DescrCompl_nfeob, PorcICMS_nfeob, ")
                _Sql.AppendLine("   ValBaseIcms_nfeob, ValIcms_nfeob, ValOutros_nfeob ")
                _Sql.AppendLine("FROM NotasFiscaisEntObsLanc ")
                _Sql.AppendLine("LEFT JOIN NotasFiscaisEntOutrasObrigacoes ")
                _Sql.AppendLine("   ON Empresa_nfeob = Empresa_nfeol ")
                _Sql.AppendLine("   AND NumNfe_nfeob = NumNfe_nfeol ")
                _Sql.AppendLine("   AND NumNfeol_nfeob = Num_nfeol ")
                _Sql.AppendLine("LEFT JOIN TabObservacaoLancFiscal ")
                _Sql.AppendLine("   ON Codigo_tolf = CodigoTolf_nfeol ")
                _Sql.AppendLine("LEFT JOIN TabAjusteApuracaoICMS ")
                _Sql.AppendLine("   ON Codigo_taai = CodigoTaai_nfeob ")
                _Sql.AppendLine(String.Format("WHERE Empresa_nfeol = {0}", CodigoEmpresa))
                _Sql.AppendLine(String.Format("   AND NumNfe_nfeol = {0}", NumeroNotaFiscal))
                ' Observation 1 with obligations 1 and 2, plus observation 2 with none, yields
                ' rows (1,1), (1,2), (2,null). Each observation's obligations therefore follow it
                ' directly.
                _Sql.AppendLine(" ORDER BY Num_nfeol, Num_nfeob ")


                Return _NotasFiscaisEntObsLanc.LoadSqlRecordset(_Sql.ToString, )

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Copies the five observation columns, keys plus lookup code and complement, into a fresh
        ''' info object for Salvar.
        ''' </summary>
        Private Function PreencherInfo() As NotasFiscaisEntObsLancInfo

            Dim _NotasFiscaisEntObsLancInfo As New NotasFiscaisEntObsLancInfo

            Try

                _NotasFiscaisEntObsLancInfo.Empresa_nfeol = MyBase.Empresa_nfeol
                _NotasFiscaisEntObsLancInfo.NumNfe_nfeol = MyBase.NumNfe_nfeol
                _NotasFiscaisEntObsLancInfo.Num_nfeol = MyBase.Num_nfeol
                _NotasFiscaisEntObsLancInfo.CodigoTolf_nfeol = MyBase.CodigoTolf_nfeol
                _NotasFiscaisEntObsLancInfo.DescrCompl_nfeol = MyBase.DescrCompl_nfeol

                Return _NotasFiscaisEntObsLancInfo

            Catch ex As Exception
                Throw
            End Try

        End Function

        Public Sub SetColumnNullBase(ByVal columnName As String)

            Dim myFieldInfo As System.Reflection.FieldInfo

            ' Finds the underscore-prefixed private field on NotasFiscaisEntObsLancInfo. An Int64
            ' field is then zeroed and any other field set to Nothing.
            myFieldInfo = MyBase.GetType().BaseType.GetField("_" + columnName, System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)

            If myFieldInfo.FieldType.Name = "Int64" Then
                myFieldInfo.SetValue(Me, CLng(Nothing))
            Else
                myFieldInfo.SetValue(Me, Nothing)
            End If

        End Sub

    End Class

End Namespace
