' Wraps two repository entities tied to an outgoing invoice: its transport row, and its
' additional-information lines keyed by company, invoice and line number. Each class inherits the
' repository Info type it mirrors, so its own properties hold the row values. Salvar copies those
' values into a fresh Info through PreencherInfo and inserts it. Excluir reloads the row by
' primary key and deletes it, and Consultar returns a repository collection already loaded and
' filtered by company and invoice. Null handling uses reflection helpers that read or clear the
' private backing field "_" plus the column name, declared on the direct base type of the runtime
' object.
Imports System.Reflection
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.Validacoes
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal.ClassesDeNegocio

Namespace ClassesDeNegocio.NFSaida
    ''' <summary>
    ''' Business wrapper whose inherited Info properties hold the transport row being saved or
    ''' deleted; EmpresaNf_nft and NumNf_nft together form the primary key that Excluir passes to
    ''' LoadByPrimaryKey.
    ''' </summary>
    Public Class NotaFiscalTransporte
        Inherits NotasFiscaisTransporteInfo

        ''' <summary>
        ''' Returns the repository collection already loaded with the rows matching both company and
        ''' invoice number; since that pair is the primary key, the result holds zero or one row.
        ''' </summary>
        Public Function Consultar(ByVal empresa As Integer, ByVal numNF As Integer) As NotasFiscaisTransporte
            Dim notasFiscaisTransporte1 As New NotasFiscaisTransporte
            notasFiscaisTransporte1.Where.EmpresaNf_nft.Value = empresa
            notasFiscaisTransporte1.Where.NumNf_nft.Value = numNF
            notasFiscaisTransporte1.Query.Load()

            Return notasFiscaisTransporte1
        End Function

        ''' <summary>
        ''' Deletes the stored row whose key equals this object's EmpresaNf_nft and NumNf_nft; the
        ''' row is loaded first so Delete receives an Info built from the database values rather
        ''' than from this object's fields, and a missing row is skipped without error.
        ''' </summary>
        Public Sub Excluir()
            Dim notasFiscaisTransporte1 As New NotasFiscaisTransporte
            Dim notasFiscaisTransporteInfo1 As New NotasFiscaisTransporteInfo

            Try
                If notasFiscaisTransporte1.LoadByPrimaryKey(Me.EmpresaNf_nft, Me.NumNf_nft) Then
                    notasFiscaisTransporteInfo1 = notasFiscaisTransporte1.GetInfoData()
                    notasFiscaisTransporte1.Delete(notasFiscaisTransporteInfo1)
                End If
            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        ''' <summary>
        ''' Same deletion as the parameterless overload but keyed by the given company and invoice
        ''' number, so it works without filling this object first.
        ''' </summary>
        Public Sub Excluir(ByVal CodigoEmpresa As Integer, ByVal NumeroNota As Integer)
            Dim notasFiscaisTransporte1 As New NotasFiscaisTransporte
            Dim notasFiscaisTransporteInfo1 As New NotasFiscaisTransporteInfo

            Try
                If notasFiscaisTransporte1.LoadByPrimaryKey(CodigoEmpresa, NumeroNota) Then
                    notasFiscaisTransporteInfo1 = notasFiscaisTransporte1.GetInfoData()
                    notasFiscaisTransporte1.Delete(notasFiscaisTransporteInfo1)
                End If
            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        ''' <summary>
        ''' Always inserts and never updates; what happens when a row with the same key already
        ''' exists is left to the repository's Insert.
        ''' </summary>
        Public Sub Salvar()
            Dim notasFiscaisTransporte1 As New NotasFiscaisTransporte
            Dim notasFiscaisTransporteInfo1 As New NotasFiscaisTransporteInfo

            Try
                notasFiscaisTransporteInfo1 = Me.PreencherInfo()

                notasFiscaisTransporte1.Insert(notasFiscaisTransporteInfo1)
            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Builds a fresh Info from this object and maps absent values to database nulls. Numeric
        ''' columns count as absent when their private base field is Nothing (checked by
        ''' IsColumnNullBase). String columns count as absent when Nothing or empty, so Placa_nft =
        ''' "" is stored as null rather than as an empty string. The two key columns are copied
        ''' unconditionally.
        ''' </summary>
        Private Function PreencherInfo() As NotasFiscaisTransporteInfo
            Dim notasFiscaisTransporteInfo1 As New NotasFiscaisTransporteInfo

            Try
                With notasFiscaisTransporteInfo1
                    .EmpresaNf_nft = Me.EmpresaNf_nft
                    If Me.IsColumnNullBase(MyBase.ColumnNames.CodPes_nft) Then
                        .SetColumnNull(.ColumnNames.CodPes_nft)
                    Else
                        .CodPes_nft = Me.CodPes_nft
                    End If
                    If Me.IsColumnNullBase(MyBase.ColumnNames.Frete_nft) Then
                        .SetColumnNull(.ColumnNames.Frete_nft)
                    Else
                        .Frete_nft = Me.Frete_nft
                    End If
                    If String.IsNullOrEmpty(Me.Placa_nft) Then
                        .SetColumnNull(.ColumnNames.Placa_nft)
                    Else
                        .Placa_nft = Me.Placa_nft
                    End If
                    If String.IsNullOrEmpty(Me.UfPlaca_nft) Then
                        .SetColumnNull(.ColumnNames.UfPlaca_nft)
                    Else
                        .UfPlaca_nft = Me.UfPlaca_nft
                    End If
                    If Me.IsColumnNullBase(MyBase.ColumnNames.Qtde_nft) Then
                        .SetColumnNull(.ColumnNames.Qtde_nft)
                    Else
                        .Qtde_nft = Me.Qtde_nft
                    End If
                    If String.IsNullOrEmpty(Me.Especie_nft) Then
                        .SetColumnNull(.ColumnNames.Especie_nft)
                    Else
                        .Especie_nft = Me.Especie_nft
                    End If
                    If String.IsNullOrEmpty(Me.Marca_nft) Then
                        .SetColumnNull(.ColumnNames.Marca_nft)
                    Else
                        .Marca_nft = Me.Marca_nft
                    End If
                    If Me.IsColumnNullBase(MyBase.ColumnNames.Numero_nft) Then
                        .SetColumnNull(.ColumnNames.Numero_nft)
                    Else
                        .Numero_nft = Me.Numero_nft
                    End If
                    If Me.IsColumnNullBase(MyBase.ColumnNames.PesoBruto_nft) Then
                        .SetColumnNull(.ColumnNames.PesoBruto_nft)
                    Else
                        .PesoBruto_nft = Me.PesoBruto_nft
                    End If
                    If Me.IsColumnNullBase(MyBase.ColumnNames.PesoLiquido_nft) Then
                        .SetColumnNull(.ColumnNames.PesoLiquido_nft)
                    Else
                        .PesoLiquido_nft = Me.PesoLiquido_nft
                    End If
                    .NumNf_nft = Me.NumNf_nft
                End With

                PreencherInfo = notasFiscaisTransporteInfo1

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Realiza as validações para a entidade Talledex.UAU.Repositorio.NotasFiscaisTransporteInfo.
        ''' Caso exista alguma violação, esta será exibida como retorno no método.
        ''' </summary>
        ''' <returns>A execução contendo o retorrno.</returns>
        ''' <remarks>
        ''' Onde:                                                  <br/>
        ''' - A propriedade Sucesso indica a sucesso na execução   <br/>
        ''' - A propriedade Mensagem informa a mensagem de erro    <br/>
        ''' </remarks>
        Public Function Validar(ByVal nfSaida As NotaFiscalSaida) As ResultadoExecucao
            Dim resultado As New ResultadoExecucao
            Dim vnf As New ValidacoesNotaFiscal

            Try
                ' Starts as success, and every failed rule turns it off while appending its
                ' message, so all violations are reported together: EmpresaNf_nft = 0 with
                ' NumNf_nft = -1 yields two messages and Sucesso = False.
                resultado.Sucesso = True

                ' The rules read the transport block of the given nfSaida, not this instance's own
                ' fields.
                If nfSaida.NotaFiscalTransporte.EmpresaNf_nft <= 0 Then
                    resultado.AddMensagem("A Empresa de escrituração da nota fiscal não foi informada.")
                    resultado.Sucesso = False
                End If

                If nfSaida.NotaFiscalTransporte.NumNf_nft <= 0 Then
                    resultado.AddMensagem("O número da nota fiscal não foi informado.")
                    resultado.Sucesso = False
                End If

                ' Each of the three quantity rules fails when ValorNegativo returns False for its
                ' value, and adds the matching message.
                If Not vnf.ValorNegativo(nfSaida.NotaFiscalTransporte.Qtde_nft) Then
                    resultado.AddMensagem("A quantidade a ser transportada não poderá ser menor que zero.")
                    resultado.Sucesso = False
                End If

                If Not vnf.ValorNegativo(nfSaida.NotaFiscalTransporte.PesoBruto_nft) Then
                    resultado.AddMensagem("O peso bruto a ser transportado não poderá ser menor que zero.")
                    resultado.Sucesso = False
                End If

                If Not vnf.ValorNegativo(nfSaida.NotaFiscalTransporte.PesoLiquido_nft) Then
                    resultado.AddMensagem("O peso líquido a ser transportado não poderá ser menor que zero.")
                    resultado.Sucesso = False
                End If

                Return resultado

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Clears a column by writing the private field "_" + columnName on the direct base type of
        ''' the runtime object. Int64 fields receive CType(Nothing, Int64), which is 0, and every
        ''' other field type is set to Nothing.
        ''' </summary>
        Public Sub SetColumnNullBase(ByVal columnName As String)
            Dim info As FieldInfo = Me.GetType().BaseType.GetField("_" + columnName, BindingFlags.NonPublic Or BindingFlags.Instance)
            If (info.FieldType.Name = "Int64") Then
                info.SetValue(Me, CType(Nothing, Int64))
            Else
                info.SetValue(Me, Nothing)
            End If
        End Sub

        ''' <summary>
        ''' Returns True only when the private base field "_" + columnName holds Nothing; any stored
        ''' value gives False.
        ''' </summary>
        Public Function IsColumnNullBase(ByVal columnName As String) As Boolean
            If IsNothing(Me.GetType.BaseType.GetField("_" + columnName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Me)) Then
                Return True
            End If

            Return False
        End Function
    End Class

    ''' <summary>
    ''' Wrapper for a note's additional-information lines, whose primary key has three parts:
    ''' Empresa_nfoi, NumNf_nfoi and Num_nfoi.
    ''' </summary>
    Public Class NotasFiscaisOutrasInfo
        Inherits NotasFiscaisOutrasInfInfo

        ''' <summary>
        ''' Filters only on company and invoice and leaves Num_nfoi open, so the loaded collection
        ''' can hold every line of the note.
        ''' </summary>
        Public Function Consultar(ByVal CodigoEmpresa As Integer, ByVal NumeroNF As Integer) As NotasFiscaisOutrasInf

            Dim nfo As New NotasFiscaisOutrasInf

            nfo.Where.Empresa_nfoi.Value = CodigoEmpresa
            nfo.Where.NumNf_nfoi.Value = NumeroNF

            nfo.Query.Load()

            Return nfo

        End Function

        ''' <summary>
        ''' Deletes just the one line named by all three key values of this object; a missing row is
        ''' skipped.
        ''' </summary>
        Public Sub Excluir()
            Dim nfo As New NotasFiscaisOutrasInf
            Dim nfoi As New NotasFiscaisOutrasInfInfo

            Try

                If nfo.LoadByPrimaryKey(Me.Empresa_nfoi, Me.NumNf_nfoi, Me.Num_nfoi) Then
                    nfoi = nfo.GetInfoData()
                    nfo.Delete(nfoi)
                End If

            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        ''' <summary>
        ''' Removes every line of the note with one direct SQL DELETE instead of loading rows one by
        ''' one; the two integers are formatted straight into the statement text.
        ''' </summary>
        Public Sub ExcluirTodos(ByVal codigoEmpresa As Integer, ByVal numero As Integer)
            Dim nfo As New NotasFiscaisOutrasInf
            Dim sql As New StringBuilder()

            Try

                sql.Append(String.Format(
                            "
                            DELETE FROM NotasFiscaisOutrasInf
                            WHERE Empresa_nfoi = {0}
                            AND NumNf_nfoi = {1}
                          ", codigoEmpresa, numero))

                nfo.ExecuteSql(sql.ToString)

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Inserts one line built by PreencherInfo; clearing earlier lines first, for example
        ''' through ExcluirTodos, is up to the caller.
        ''' </summary>
        Public Sub Salvar()
            Dim nfo As New NotasFiscaisOutrasInf
            Dim nfoi As New NotasFiscaisOutrasInfInfo

            Try

                nfoi = PreencherInfo()

                nfo.Insert(nfoi)

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Copies the three key parts unconditionally and maps a missing or empty Descr_nfoi to a
        ''' database null.
        ''' </summary>
        Private Function PreencherInfo() As NotasFiscaisOutrasInfInfo
            Dim nfoi As New NotasFiscaisOutrasInfInfo

            Try

                With nfoi
                    .Empresa_nfoi = Me.Empresa_nfoi
                    .NumNf_nfoi = Me.NumNf_nfoi
                    .Num_nfoi = Me.Num_nfoi

                    If String.IsNullOrEmpty(Me.Descr_nfoi) Then
                        .SetColumnNull(MyBase.ColumnNames.Descr_nfoi)
                    Else
                        .Descr_nfoi = Me.Descr_nfoi
                    End If

                End With

                PreencherInfo = nfoi

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Same reflection-based clearing as in NotaFiscalTransporte: Int64 fields get 0 and others
        ''' get Nothing. This class has no matching IsColumnNullBase.
        ''' </summary>
        Public Sub SetColumnNullBase(ByVal columnName As String)
            Dim info As FieldInfo = Me.GetType().BaseType.GetField("_" + columnName, BindingFlags.NonPublic Or BindingFlags.Instance)
            If (info.FieldType.Name = "Int64") Then
                info.SetValue(Me, CType(Nothing, Int64))
            Else
                info.SetValue(Me, Nothing)
            End If
        End Sub
    End Class

End Namespace
