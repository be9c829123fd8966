' Reads and writes material verification records (the messages call them fichas de verificação do
' material) held in RegistroControleMaterial, and exposes them through a COM-visible class. Most
' query methods set equality filters on a fresh repository object and load it with the filters
' joined by AND. Writes go through that object's Insert, Alter and Delete. ConsultarFvm instead
' returns raw SQL text for the caller to run. ExigirFVM combines the company setting, the
' process-item query, the insumossgq lookup and the origin-keyed query built from MontarChaveFVM
' to decide whether a delivery can be confirmed. Every catch block rethrows, so failures reach the
' caller unchanged.
Imports Talledex.UAU.Repositorio

<ComClass()>
Public Class GerFVM
    Implements IDisposable

    ''' <summary>
    ''' Collects the info objects passed to AdicionarListaFVM. List(Of T).Add rejects neither
    ''' duplicates nor Nothing, so both are kept as given.
    ''' </summary>
    Private _listInfoFVM As New List(Of RegistroControleMaterialInfo)
    Public Sub AdicionarListaFVM(info As RegistroControleMaterialInfo)
        Try

            _listInfoFVM.Add(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns all records of the company and work whose origin equals the given text exactly and
    ''' whose delivered flag is 0. AlterarFVMEntregue relies on this result.
    ''' </summary>
    Public Function ConsultarFVMNaoEntregue(codEmpresa As Integer, codObra As String, origem As String) As RegistroControleMaterial
        Dim fvm As New RegistroControleMaterial

        Try
            With fvm.Where
                .Emp_ContMat.Value = codEmpresa
                .Obra_ContMat.Value = codObra
                .Origem_ContMat.Value = origem
                .Entregue_ContMat.Value = 0
            End With
            fvm.Query.Load("AND")

            Return fvm
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Asks the database for MAX(Num_ContMat) under the alias "Ultimo", limited to the company and
    ''' work, and adds 1. For example, a highest number of 41 gives 42. With no rows loaded the
    ''' result is 1. The number is only computed, not reserved.
    ''' </summary>
    Public Function ConsultarProximoNumRegistroFVM(empresa As Integer, Obra As String) As Integer
        Dim fvm As New RegistroControleMaterial

        Try
            With fvm.Aggregate.Num_ContMat
                .Function = DAL.AggregateParameter.Func.Max
                .Alias = "Ultimo"
            End With
            With fvm.Where
                .Emp_ContMat.Value = empresa
                .Obra_ContMat.Value = Obra
            End With

            fvm.Query.Load("AND")

            ' The alias set above is how the aggregate value is read back from the row set.
            Return If(fvm.RowCount > 0, ValC(fvm.DefaultView.RowSet.Fields.Item("Ultimo").Value) + 1, 1)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The Like_ operator makes the origin a LIKE pattern, so the caller's text can carry SQL
    ''' wildcards. An exact match needs a value without them.
    ''' </summary>
    Public Function ConsultarFVMPorOrigem(empresa As Integer, obra As String, origem As String) As RegistroControleMaterial
        Dim fvm As New RegistroControleMaterial
        Try
            With fvm.Where
                .Emp_ContMat.Value = empresa
                .Obra_ContMat.Value = obra
                .Origem_ContMat.Operator = DAL.WhereParameter.Operand.Like_
                .Origem_ContMat.Value = origem
            End With

            fvm.Query.Load("AND")

            Return fvm
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns a projection rather than full rows. Crite_ins comes from the joined insumossgq table
    ''' and the other columns come from the record table. The inner join keeps only records whose
    ''' material code exists there as CodInsumo_ins.
    ''' </summary>
    Public Function ConsultarFvmInsumosSgq(empresa As Integer, obra As String, origem As String) As RegistroControleMaterial
        Dim tabRegistro As New RegistroControleMaterial

        Try
            With tabRegistro
                .Query.AddResultColumn("Crite_ins", "Criterio_ContMat")

                .Query.AddResultColumn("DtRegistro_ContMat")
                .Query.AddResultColumn("NotaFiscal_ContMat")
                .Query.AddResultColumn("CodResp_ContMat")
                .Query.AddResultColumn("ResRec_ContMat")
                .Query.AddResultColumn("IdenTLocal_ContMat")
                .Query.AddResultColumn("Aprovado_ContMat")
                .Query.AddResultColumn("Num_ContMat")
                .Query.AddResultColumn("Emp_ContMat")
                .Query.AddResultColumn("Obra_ContMat")
                .Query.AddResultColumn("Cod_ContMat")

                .Joins.Add("insumossgq", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("insumossgq").Cod_ContMat.JoinColumn = "CodInsumo_ins"

                .Where.Emp_ContMat.Value = empresa
                .Where.Obra_ContMat.Value = obra
                .Where.Origem_ContMat.Value = origem

                .Query.Load("AND")
            End With

            Return tabRegistro
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the undelivered records for the origin. When any exist, it takes one info object from
    ''' GetInfoData, sets its delivered flag and passes it to Alter. With no match the method does
    ''' nothing and raises no error.
    ''' </summary>
    Public Sub AlterarFVMEntregue(codEmpresa As Integer, codObra As String, origem As String)
        Dim infoFVM As New RegistroControleMaterialInfo
        Dim listFVM As New RegistroControleMaterial
        Try
            listFVM = ConsultarFVMNaoEntregue(codEmpresa, codObra, origem)
            If listFVM.RowCount > 0 Then
                infoFVM = listFVM.GetInfoData
                infoFVM.Entregue_ContMat = True

                listFVM.Alter(infoFVM)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The repository's Delete takes its key in the order material, company, number, work, which
    ''' differs from this method's parameter order. Sucesso is True only if Delete returns normally,
    ''' because any failure is rethrown instead of returned.
    ''' </summary>
    Public Function ExcluirFVM(empresa As Short, obra As String, material As String, numero As Integer) As ResultadoExecucao
        Dim tabRegistro As New RegistroControleMaterial
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = False
            tabRegistro.Delete(material, empresa, numero, obra)
            resultado.Sucesso = True

            Return resultado

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The Using block disposes the repository object right after the insert. An exception escapes
    ''' before Sucesso is set, so a returned result always reports success.
    ''' </summary>
    Public Function InserirFVM(info As RegistroControleMaterialInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Try
            Using gera As New RegistroControleMaterial
                gera.Insert(info)
            End Using

            resultado.Sucesso = True

            Return resultado
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as InserirFVM, calling Alter instead of Insert.
    ''' </summary>
    Public Function AlterarFVM(info As RegistroControleMaterialInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Try
            Using gera As New RegistroControleMaterial
                gera.Alter(info)
            End Using

            resultado.Sucesso = True

            Return resultado
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds an info object from loose values. Empty or Nothing strings, and -1 (or lower) for
    ''' Aprovado and Anexos, leave that field at its default instead of assigning it. Num, Cod,
    ''' Obra, Emp, TipoOrigem and Entregue are always copied.
    ''' </summary>
    Public Function PreencheInfoFvm(Num_ContMat As Integer, ResRec_ContMat As String, Cod_ContMat As String,
                                        Obra_ContMat As String, CodFornecedor_ContMat As Integer, Aprovado_ContMat As Integer,
                                        NotaFiscal_ContMat As String, DtRegistro_ContMat As String, IdenTLocal_ContMat As String,
                                        DtCad_ContMat As String, UsrAlt_ContMat As String, DtAlt_ContMat As String, UsrCad_ContMat As String, CodResp_ContMat As Integer,
                                        Emp_ContMat As Short, Anexos_ContMat As Integer, TipoOrigem_ContMat As Byte, Origem_ContMat As String, Entregue_ContMat As Boolean) As RegistroControleMaterialInfo

        Dim InfoReg As RegistroControleMaterialInfo = New RegistroControleMaterialInfo

        With InfoReg
            .Num_ContMat = Num_ContMat
            If Not String.IsNullOrEmpty(ResRec_ContMat) Then
                .ResRec_ContMat = ResRec_ContMat
            End If
            .Cod_ContMat = Cod_ContMat

            .Obra_ContMat = Obra_ContMat
            ' The Integer is converted to its text for IsNullOrEmpty, and that text is never
            ' empty, so the supplier code is always assigned.
            If Not String.IsNullOrEmpty(CodFornecedor_ContMat) Then
                .CodFornecedor_ContMat = CodFornecedor_ContMat
            End If
            ' Any value of 0 or more is kept. For example, 0 is stored and -1 is skipped.
            If Aprovado_ContMat > -1 Then
                .Aprovado_ContMat = Aprovado_ContMat

            End If
            If Not String.IsNullOrEmpty(NotaFiscal_ContMat) Then
                .NotaFiscal_ContMat = NotaFiscal_ContMat
            End If
            If Not String.IsNullOrEmpty(DtRegistro_ContMat) Then
                .DtRegistro_ContMat = DtRegistro_ContMat
            End If
            If Not String.IsNullOrEmpty(IdenTLocal_ContMat) Then
                .IdenTLocal_ContMat = IdenTLocal_ContMat
            End If
            If Not String.IsNullOrEmpty(DtCad_ContMat) Then
                .DtCad_ContMat = DtCad_ContMat
            End If
            If Not String.IsNullOrEmpty(UsrAlt_ContMat) Then
                .UsrAlt_ContMat = UsrAlt_ContMat
            End If
            If Not String.IsNullOrEmpty(DtAlt_ContMat) Then
                .DtAlt_ContMat = DtAlt_ContMat
            End If
            If Not String.IsNullOrEmpty(UsrCad_ContMat) Then
                .UsrCad_ContMat = UsrCad_ContMat
            End If


            ' As with the supplier code, the Integer's text is never empty, so CodResp_ContMat is
            ' always assigned.
            If Not String.IsNullOrEmpty(CodResp_ContMat) Then
                .CodResp_ContMat = CodResp_ContMat
            End If

            .Emp_ContMat = Emp_ContMat
            If Anexos_ContMat > -1 Then
                .Anexos_ContMat = Anexos_ContMat

            End If
            .TipoOrigem_ContMat = TipoOrigem_ContMat
            If Not String.IsNullOrEmpty(Origem_ContMat) Then
                .Origem_ContMat = Origem_ContMat
            End If

            .Entregue_ContMat = Entregue_ContMat

        End With

        Return InfoReg


    End Function

    ''' <summary>
    ''' Filters on the four columns that ExcluirFVM passes to Delete: number, material, work and
    ''' company. RetornarUsrFvm uses it to read a single record.
    ''' </summary>
    Public Function ConsultarFvmPorChave(codEmpresa As Short, codObra As String, codMaterial As String, numFvm As Integer) As RegistroControleMaterial
        Dim tabFVM As New RegistroControleMaterial

        Try
            With tabFVM
                .Where.Num_ContMat.Value = numFvm
                .Where.Cod_ContMat.Value = codMaterial
                .Where.Obra_ContMat.Value = codObra
                .Where.Emp_ContMat.Value = codEmpresa

                .Query.Load("AND")
            End With

            Return tabFVM
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Leaves out the material, so every record that shares the number within the company and work
    ''' is returned.
    ''' </summary>
    Public Function ConsultarFvmPorNumFVM(codEmpresa As Short, codObra As String, numFvm As Integer) As RegistroControleMaterial
        Dim tabFVM As New RegistroControleMaterial

        Try
            With tabFVM
                .Where.Num_ContMat.Value = numFvm
                .Where.Obra_ContMat.Value = codObra
                .Where.Emp_ContMat.Value = codEmpresa

                .Query.Load("AND")
            End With

            Return tabFVM
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the process items of the given company, work, process and insumo. Each item is
    ''' inner-joined to insumossgq and left-joined to records of the same company, work and
    ''' material. The extra conditions test columns of the left-joined table, so items with no
    ''' matching record drop out. Rows remain only where the insumo is controlled and an undelivered
    ''' record with a non-empty material code exists.
    ''' </summary>
    Public Function ConsultarFVMInsumoProcesso(codEmpresa As Integer, codObra As String, codInsumo As String, numProcesso As Long) As Itens_Proc
        Dim tabProc As New Itens_Proc

        Try

            With tabProc
                .Joins.Add("insumosSGQ", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("insumosSGQ").CodInsProc_Item.JoinColumn = "CodInsumo_ins"

                .Joins.Add("RegistroControleMaterial", DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("RegistroControleMaterial").Empresa_item.JoinColumn = "Emp_ContMat"
                .Joins("RegistroControleMaterial").ObraProc_Item.JoinColumn = "Obra_ContMat"
                .Joins("RegistroControleMaterial").CodInsProc_Item.JoinColumn = "Cod_ContMat"

                .Where.Empresa_item.Value = codEmpresa
                .Where.ObraProc_Item.Value = codObra
                .Where.NumProc_Item.Value = numProcesso
                .Where.CodInsProc_Item.Value = codInsumo

                ' These conditions name columns of the joined tables directly, added after the
                ' typed filters of the base table.
                .Query.AddWhereParemeter(DAL.WhereParameter.Conj.And_, "Controlar_ins", SqlDbType.Bit, DAL.WhereParameter.Operand.Equal_, 1)
                .Query.AddWhereParemeter(DAL.WhereParameter.Conj.And_, "Entregue_ContMat", SqlDbType.Bit, DAL.WhereParameter.Operand.Equal_, 0)
                .Query.AddWhereParemeter(DAL.WhereParameter.Conj.And_, "Cod_ContMat", SqlDbType.VarChar, DAL.WhereParameter.Operand.NotEqual_, "")

                .Query.Load("AND")

            End With

            Return tabProc

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds records of the insumo whose TipoOrigem_ContMat is 1 and whose origin equals the key
    ''' MontarChaveFVM builds for this process item. Unlike ConsultarFVMInsumoProcesso, this one
    ''' matches the specific process.
    ''' </summary>
    Public Function ConsultarFVMInsumoProcessoPorOrigem(codEmpresa As Integer, codObra As String, codInsumo As String, numProcesso As Long) As RegistroControleMaterial
        Dim fvm As New RegistroControleMaterial

        Try

            With fvm
                .Joins.Add("insumosSGQ", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("insumosSGQ").Cod_ContMat.JoinColumn = "CodInsumo_ins"
                .Where.Emp_ContMat.Value = codEmpresa
                .Where.Obra_ContMat.Value = codObra
                .Where.Cod_ContMat.Value = codInsumo
                .Query.AddWhereParemeter(DAL.WhereParameter.Conj.And_, "TipoOrigem_ContMat", SqlDbType.Bit, DAL.WhereParameter.Operand.Equal_, 1)
                ' numProcesso narrows from Long to Integer and codEmpresa from Integer to Short in
                ' this call. Values outside those ranges raise OverflowException.
                Dim Origem As String = MontarChaveFVM(codEmpresa, codObra, codInsumo, numProcesso)

                .Query.AddWhereParemeter(DAL.WhereParameter.Conj.And_, "Origem_ContMat", SqlDbType.VarChar, DAL.WhereParameter.Operand.Equal_, Origem)


                .Query.Load("AND")

            End With

            Return fvm

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns SQL text only and runs nothing. Each text value is placed inside a quoted literal
    ''' with its single quotes doubled. A "|" in codMaterial switches the material, origin and
    ''' number filters from single values to IN lists.
    ''' </summary>
    Public Function ConsultarFvm(empresa As Short,
                                 obra As String,
                                 retornaDados As Boolean,
                                 codMaterial As String,
                                 origem As Byte,
                                 chaveControle As String,
                                 numContMat As Integer,
                                 multNumContMat As String,
                                 origemChamadaTela As Byte) As String
        Dim sql As New System.Text.StringBuilder
        Try

            sql.AppendFormat(" SELECT Cod_ContMat, Anexos_ContMat, Emp_contMat, Desc_Emp, Num_ContMat, Obra_ContMat, nome_pes, Aprovado_ContMat, NotaFiscal_ContMat, CodFornecedor_ContMat, " & _
                                    "  DtRegistro_ContMat, IdenTLocal_ContMat, UsrCad_ContMat, DtCad_ContMat, UsrAlt_ContMat, " & _
                                    "DtAlt_ContMat, ResRec_ContMat, CodResp_ContMat " & _
            "FROM RegistroControleMaterial " & _
            "INNER JOIN Pessoas ON RegistroControleMaterial.CodFornecedor_ContMat = Pessoas.cod_pes " & _
            "INNER JOIN Empresas  ON Empresas.codigo_Emp = RegistroControleMaterial.Emp_ContMat ")

            If retornaDados Then

                ' The list is split from the escaped copy, but the check below looks at the raw
                ' value. Each item, including the last, must end with "|". For example, "A|B|"
                ' becomes "( 'A', 'B' )". A final item without "|" makes Mid receive a negative
                ' length.
                Dim Mater As String = Replace(codMaterial, "'", "''")

                If InStr(1, codMaterial, "|") > 0 Then

                    Dim auxListMat As String = "("
                    While Len(Mater) > 0
                        auxListMat = auxListMat & String.Format(" '{0}',", Mid(Mater, 1, InStr(1, Mater, "|") - 1))
                        Mater = Mid(Mater, InStr(1, Mater, "|") + 1, Len(Mater) - InStr(1, Mater, "|"))

                    End While

                    ' Drops the trailing comma left by the loop before closing the parenthesis.
                    auxListMat = String.Format("{0} )", Left(auxListMat, Len(auxListMat) - 1))

                    sql.AppendFormat(String.Format(" WHERE Cod_ContMat IN {0} AND Emp_ContMat= {1} AND Obra_ContMat='{2}' AND TipoOrigem_ContMat = {3}",
                                                   auxListMat,
                                                   empresa,
                                                   Replace(obra, "'", "''"),
                                                   origem))

                Else

                    sql.AppendFormat(String.Format(" WHERE  Cod_ContMat = '{0}' AND Emp_ContMat= {1}  AND Obra_ContMat='{2}' AND TipoOrigem_ContMat = {3}",
                                                   Replace(codMaterial, "'", "''"),
                                                   empresa,
                                                   Replace(obra, "'", "''"),
                                                   origem))

                End If

                ' Any nonzero caller code limits the result to records not yet delivered.
                If origemChamadaTela <> 0 Then

                    sql.AppendFormat(" AND Entregue_ContMat = 0 ")

                End If

                If Not String.IsNullOrEmpty(chaveControle) Then

                    Dim Orig As String = chaveControle
                    Dim Chave As String = Replace(chaveControle, "'", "''")
                    ' For multiple materials with nonzero origin, the key text is split on "|",
                    ' and here a final segment without "|" is accepted. For example, "K1|K2"
                    ' yields " AND Origem_ContMat IN ( 'K1','K2')". Both branches on count build
                    ' the same text.
                    If origem <> 0 And InStr(1, codMaterial, "|") > 0 Then
                        chaveControle = ""
                        Dim count As Integer = 0
                        While Len(Chave) > 0
                            If count = 0 Then
                                If InStr(1, Chave, "|") > 0 Then
                                    chaveControle = chaveControle & String.Format("'{0}',", Mid(Chave, 1, InStr(1, Chave, "|") - 1))

                                Else
                                    chaveControle = chaveControle & String.Format("'{0}',", Chave)
                                End If
                            Else
                                If InStr(1, Chave, "|") > 0 Then
                                    chaveControle = chaveControle & String.Format("'{0}',", Mid(Chave, 1, InStr(1, Chave, "|") - 1))

                                Else
                                    chaveControle = chaveControle & String.Format("'{0}',", Chave)
                                End If
                            End If
                            If InStr(1, Chave, "|") > 0 Then
                                Chave = Mid(Chave, InStr(1, Chave, "|") + 1, Len(Chave) - InStr(1, Chave, "|"))

                            Else
                                Chave = ""
                            End If
                            count = count + 1
                        End While
                        chaveControle = String.Format("( {0})", Left(chaveControle, Len(chaveControle) - 1))
                        sql.AppendFormat(String.Format(" AND Origem_ContMat IN {0}", chaveControle))
                        ' Restores the parameter's original value after it served as scratch
                        ' space. As a ByVal copy, this has no effect outside the method.
                        chaveControle = Orig
                    Else
                        If origem <> 0 Then
                            sql.AppendFormat(String.Format(" AND Origem_ContMat = '{0}'",
                                                           Replace(chaveControle, "'", "''")))
                        Else
                            ' With origin 0, records whose origin is NULL or empty also match,
                            ' alongside the exact key.
                            sql.AppendFormat(String.Format(" AND (Origem_ContMat = '{0}' OR Origem_ContMat IS NULL OR Origem_ContMat = '')",
                                                           Replace(chaveControle, "'", "''")))

                        End If
                    End If



                End If

                ' A zero number adds no number filter. With multiple materials the number list
                ' comes from multNumContMat, and numContMat acts only as the switch.
                If numContMat <> 0 Then

                    If InStr(1, codMaterial, "|") > 0 Then
                        sql.AppendFormat(String.Format(" AND Num_ContMat IN {0}",
                                                       MontarListaNumContMat(multNumContMat)))
                    Else
                        sql.AppendFormat(String.Format(" AND Num_ContMat = {0}",
                                                       numContMat))
                    End If

                End If

            Else
                ' A condition that is always false returns the column layout with no rows when
                ' data is not requested.
                sql.AppendFormat(" WHERE 0=1 ")

            End If

            Return sql.ToString

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Accepts lists such as "('3', 7)", drops the outer parentheses, splits on commas, trims
    ''' spaces and quotes, and parses each item as an invariant integer. That example gives "(3,
    ''' 7)". Nothing, an empty string or any item that does not parse raises ArgumentException, so
    ''' only digits and signs reach the SQL.
    ''' </summary>
    Private Function MontarListaNumContMat(lista As String) As String
        Dim numeros As New List(Of String)
        For Each parte As String In If(lista, "").Trim().TrimStart("("c).TrimEnd(")"c).Split(","c)
            Dim valor As Integer
            If Not Integer.TryParse(parte.Trim().Trim("'"c).Trim(), System.Globalization.NumberStyles.Integer,
                                    System.Globalization.CultureInfo.InvariantCulture, valor) Then
                Throw New ArgumentException("Lista de números de FVM inválida.", "multNumContMat")
            End If
            numeros.Add(valor.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Format("({0})", String.Join(", ", numeros))
    End Function

    ''' <summary>
    ''' Starts from success and can fail only when the company setting is "SIM". It then fails if
    ''' ConsultarFVMInsumoProcesso finds rows. Otherwise, for an insumo marked Controlar_ins, it
    ''' fails when no undelivered record exists for the process key, or when that record has
    ''' Anexos_ContMat = 0. A missing insumossgq row or an uncontrolled insumo leaves success in
    ''' place.
    ''' </summary>
    Public Function ExigirFVM(codEmpresa As Integer, codObra As String, codInsumo As String, numProcesso As Long) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim compInsumoGeral As New GerInsumosGeral
        Try
            resultado.Sucesso = True
            If RetornarConfigEmpresaFVM(codEmpresa) = "SIM" Then

                If ConsultarFVMInsumoProcesso(codEmpresa, codObra, codInsumo, numProcesso).RowCount > 0 Then
                    resultado.Sucesso = False
                Else
                    Dim tInsSGQ As insumossgq = compInsumoGeral.ConsultarInsumosSGQ(codInsumo)
                    Dim tFVM As RegistroControleMaterial
                    If tInsSGQ.RowCount > 0 Then
                        If tInsSGQ.Controlar_ins Then
                            tFVM = ConsultarFVMInsumoProcessoPorOrigem(codEmpresa, codObra, codInsumo, numProcesso)
                            ' The filter on the row-set view applies before RowCount and
                            ' Anexos_ContMat are read, so only undelivered records are meant to
                            ' count here.
                            tFVM.DefaultView.RowSet.Filter = "Entregue_ContMat = 0"
                            If tFVM.RowCount = 0 Then
                                resultado.Sucesso = False
                            ElseIf tFVM.Anexos_ContMat = 0 Then
                                resultado.Sucesso = False
                                resultado.Mensagem = String.Format("Não existe questionário vinculado à FVM do materal: {0} - {1} {2}{2}",
                                                                   codInsumo,
                                                                compInsumoGeral.BuscarDescrInsumosGeral(codInsumo),
                                                                "" & vbCrLf & "")

                            End If
                        End If
                    End If
                End If

            End If


            ' Set whenever the result is a failure, whichever branch caused it. The insumo
            ' description is looked up again for the text.
            If Not resultado.Sucesso Then
                resultado.Mensagem = String.Format("Antes de confirmar um acompanhamento de entrega é necessário preencher a ficha de verificação do material: {0} - {1} {2}{2}",
                                                                   codInsumo,
                                                                compInsumoGeral.BuscarDescrInsumosGeral(codInsumo),
                                                                "" & vbCrLf & "")

            End If

            Return resultado

        Catch

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the company's "WGerFVM" setting with "" as the last argument, and upper-cases it so
    ''' ExigirFVM's comparison with "SIM" ignores the stored case.
    ''' </summary>
    Public Function RetornarConfigEmpresaFVM(codEmpresa As Short) As String

        Dim configuracao As New GerConfiguracoesUAU

        Try

            Return configuracao.ConsultaConfigEmpresa(codEmpresa, "WGerFVM", "").ToUpper

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the origin text stored for process items, in the order process, insumo, work,
    ''' company. For example, 15, "AC01", "OB1", 2 gives "ITENS_PROC 15-AC01-OB1-2".
    ''' ConsultarFVMInsumoProcessoPorOrigem matches records on exactly this text.
    ''' </summary>
    Public Function MontarChaveFVM(codEmpresa As Short, codObra As String, codInsumo As String, numProcesso As Integer) As String

        Dim configuracao As New GerConfiguracoesUAU

        Try

            Return String.Format("ITENS_PROC {0}-{1}-{2}-{3}", numProcesso, codInsumo, codObra, codEmpresa)

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the user who created the record with the full key. It returns an empty string when
    ''' no record matches or the column is NULL, and never Nothing from those paths.
    ''' </summary>
    Public Function RetornarUsrFvm(empresa As Integer, obra As String, insumo As String, numFvm As Integer) As String
        Dim usr As String = ""
        Dim compFvm As New GerFVM
        Dim FvmPes As New RegistroControleMaterial

        Try
            FvmPes = compFvm.ConsultarFvmPorChave(empresa, obra, insumo, numFvm)
            If FvmPes.RowCount > 0 AndAlso Not IsDBNull(FvmPes.DefaultView.RowSet.Fields("usrCad_ContMat").Value) Then
                usr = FvmPes.DefaultView.RowSet.Fields("usrCad_ContMat").Value
            End If
            Return usr

        Catch
            Throw
        End Try
    End Function

#Region "IDisposable Support"

    ''' <summary>
    ''' Becomes True on the first Dispose call and stays True afterwards.
    ''' </summary>
    Private disposedValue As Boolean = False ' Para detectar chamadas redundantes


    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then

        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Calls Dispose(True) and tells the garbage collector to skip finalization for this instance.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region


End Class
