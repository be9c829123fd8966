Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.BO
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Helper
Imports System.DateTime
Imports System.Text
Imports System.EventArgs
Imports System.Security.Cryptography
Imports Talledex.UAU.Comp.Aprovacao.Classes
Imports Talledex.UAU.Comp.Aprovacao.Enumeradores
Imports Talledex.UAU.Comp.Aprovacao.Interfaces

''' <summary>
''' Exposed to COM. Holds the user's query criteria, sorts the companies or company|work pairs
''' into five approval cases and passes them to the service for the type.
''' </summary>
<Runtime.InteropServices.ComVisible(True)>
Public Class GerAprovacoesPendentes
    Implements IDisposable

    Dim usrLoginValue As String
    Dim listaEmpresasValue As String
    Dim tipoAprovacaoValue As String
    ''' <summary>
    ''' Keyed by CasoAprovacaoPendente; each value is a Hashtable from company code, or
    ''' "empresa|obra" text, to its EstruturaAprovEmpresa.
    ''' </summary>
    Private casosDeAprovacaoValue As New Hashtable
    Dim listaEmpresasObrasValue As String
    Dim listaFiltrosValue As String
    Private servicoAprovacaoPendenteI As IGerTipoAprovacao
    Dim departamentoValue As String
    Dim cargoValue As String


    ''' <summary>
    '''     Instancia as classes de acordo com a estrutura de abrovação do usuário e cria uma lista com os documentos da aprovacao, de acordo com o f iltro fornecido na string de bloqueio
    ''' </summary>
    ''' <returns>
    '''     String que será usada para matriz com os documentos da aprovação.
    '''
    '''     A ultima parte da string que será retornado é a identificação de cada aprovação, depois vem a string separada pela vírgula de cada campo utilizado
    '''
    '''     Índice  -> Significado        
    '''     0           Chave da Aprovação
    '''     1           Empresa 
    '''     2           Nome Empresa
    '''     3           Tipo Documento
    '''     4           Nome Tipo Documento
    '''     5           Documento
    '''     6           Nome Documento Estruturado
    '''     7           Data Criação
    '''     8           Obra 
    '''     9           Nome Obra 
    '''     10          Solicitante
    '''     11          Nome Solicitante 
    '''     12          Departamento
    '''     13          Nome Departamento  
    '''     14          Cargo
    '''     15          Nome Cargo
    '''     16          Número do processo de aprovação 
    ''' </returns>
    Public Function CriarListaAprovacaoPendentes(ByVal tipoConsulta As EnTipoConsultaAprovacao) As String

        ' Order matters: the cases must be classified before the service is created, since the
        ' service receives casosDeAprovacaoValue.
        Try
            Dim stringDocs As String = String.Empty
            Dim gerObras As New GerObras()
            casosDeAprovacaoValue.Clear()
            'Verifica se tipo de processo for Atribuição de certificados a lista de certificados, não faz a consulta na estrutura
            If tipoAprovacaoValue = 3 Then
                ClassificarCasos()
            Else

                'Pega as empresas e obras caso não tenha sido preenchido, pelo método de visão, a string necessita que as obras e empresas estejam empresa | obra , empresa | obra.. juntas
                If String.IsNullOrEmpty(ListaEmpresasObras) Then
                    ' Assigning the property matters: ClassificarCasosEmpresaObra and the
                    ' service call read the field.
                    ListaEmpresasObras = gerObras.ObterEmpresaObraConcatenadasDoUsuario(usrLoginValue)
                End If

                'Se não achar nenhuma empresa obra sai do método retornando uma string vazia 
                If String.IsNullOrEmpty(ListaEmpresasObras) Then
                    ' No pairs for the user means nothing is classified and no service is
                    ' created.
                    Return ""
                End If

                ClassificarCasosEmpresaObra()
            End If


            ' casosDeAprovacaoValue is cleared at the start of each call, so the same instance
            ' can be queried again.
            If casosDeAprovacaoValue.Count > 0 Then

                'busca a classe que está na estrutura completa e pega as referencia
                servicoAprovacaoPendenteI = AprovacoesServicos.CriarInstanciaAprovacaoPendente(tipoAprovacaoValue)
                ' A type with no service returns an empty string.
                If Not IsNothing(servicoAprovacaoPendenteI) Then
                    'Recupera a referencia para as aprovações do usuário 

                    stringDocs = servicoAprovacaoPendenteI.CriarListaAprovacaoPendente(usrLoginValue, casosDeAprovacaoValue, listaEmpresasObrasValue, listaFiltrosValue, departamentoValue, cargoValue, tipoConsulta)


                Else
                    stringDocs = ""
                End If
            End If

            Return stringDocs

        Catch ex As Exception
            ' Throw without an argument keeps the original stack trace.
            Throw
        End Try
    End Function

    Private Sub ClassificarCasos()
        Try
            Dim caso1 As New Hashtable
            Dim caso2 As New Hashtable
            Dim caso3 As New Hashtable
            Dim caso4 As New Hashtable
            Dim caso5 As New Hashtable
            Dim aprovEmpresa As AprovEmpresa
            Dim estruturaAprovEmpresa As EstruturaAprovEmpresa

            ' The constructors turn Nothing into "", but setting ListaEmpresas or
            ' ListaEmpresasObras to Nothing through the property makes Trim throw here.
            If listaEmpresasValue.Trim() = "" And listaEmpresasObrasValue.Trim() <> "" Then
                ' When only pairs are given, the company list is derived from them, e.g.
                ' "1|10,1|20,2|5" gives "1,2".
                listaEmpresasValue = MontarListaEmpresaString(listaEmpresasObrasValue)

            End If

            If listaEmpresasValue <> "" Then
                Dim vetEmpresas() As String = listaEmpresasValue.Split(",")
                If vetEmpresas.Length > 0 Then
                    casosDeAprovacaoValue.Add(CasoAprovacaoPendente.Caso1, caso1)
                    casosDeAprovacaoValue.Add(CasoAprovacaoPendente.Caso2, caso2)
                    casosDeAprovacaoValue.Add(CasoAprovacaoPendente.Caso3, caso3)
                    casosDeAprovacaoValue.Add(CasoAprovacaoPendente.Caso4, caso4)
                    casosDeAprovacaoValue.Add(CasoAprovacaoPendente.Caso5, caso5)
                End If

                Dim codigoEmpresa As Int16 = 0
                ' Every listed company starts in Caso1; the loop below moves those with an
                ' AprovEmpresa row for this type, so Caso1 ends as the companies with no row.
                For Each empresa As String In vetEmpresas

                    estruturaAprovEmpresa = New EstruturaAprovEmpresa()
                    estruturaAprovEmpresa.CodigoEmpresa = Convert.ToInt16(empresa)
                    codigoEmpresa = estruturaAprovEmpresa.CodigoEmpresa
                    ' Hashtable.Add throws on a repeated key, so a company listed twice fails
                    ' here; Convert.ToInt16 throws on non-numeric text or values above 32767.
                    caso1.Add(codigoEmpresa, estruturaAprovEmpresa)
                Next

                aprovEmpresa = New AprovEmpresa()
                aprovEmpresa = ConsultarEstruturaAprovacao()

                'Adiciona dados na hash table
                codigoEmpresa = 0
                ' Reads RowCount rows by advancing the cursor with MoveNext, so it relies on
                ' the cursor starting at the first row.
                For i = 1 To aprovEmpresa.RowCount
                    estruturaAprovEmpresa = New EstruturaAprovEmpresa()
                    With estruturaAprovEmpresa
                        .CodigoEmpresa = CShort(aprovEmpresa.GetColumn(AprovEmpresa.ColumnNames.Empresa_ApEmp))
                        .ControlarSequencia = CBool(aprovEmpresa.GetColumn(AprovEmpresa.ColumnNames.ControlarSeq_ApEmp))
                        ' A NULL structure number becomes 0, which sends the company to Caso2
                        ' or Caso3.
                        .NumEstruturaAprovacao = If(IsDBNull(aprovEmpresa.GetColumn(AprovEmpresa.ColumnNames.NumEstruturaAprovacao_ApEmp)), 0, aprovEmpresa.GetColumn(AprovEmpresa.ColumnNames.NumEstruturaAprovacao_ApEmp))
                        codigoEmpresa = .CodigoEmpresa
                        'Remove do caso1, pois a empresa na classe de aprovação está ativa
                        casosDeAprovacaoValue(CasoAprovacaoPendente.Caso1).remove(codigoEmpresa)
                        'Adiciona nos casos específicos
                        If Not .ControlarSequencia Then
                            ' Without sequence control: Caso2 when there is no structure
                            ' number, Caso4 when there is one. With sequence control: Caso3
                            ' and Caso5 in the same way.
                            If IsNothing(.NumEstruturaAprovacao) Or .NumEstruturaAprovacao = 0 Then
                                casosDeAprovacaoValue(CasoAprovacaoPendente.Caso2).add(codigoEmpresa, estruturaAprovEmpresa)
                            Else
                                casosDeAprovacaoValue(CasoAprovacaoPendente.Caso4).add(codigoEmpresa, estruturaAprovEmpresa)
                            End If
                        Else
                            If IsNothing(.NumEstruturaAprovacao) Or .NumEstruturaAprovacao = 0 Then
                                casosDeAprovacaoValue(CasoAprovacaoPendente.Caso3).add(codigoEmpresa, estruturaAprovEmpresa)
                            Else
                                casosDeAprovacaoValue(CasoAprovacaoPendente.Caso5).add(codigoEmpresa, estruturaAprovEmpresa)
                            End If
                        End If
                    End With
                    aprovEmpresa.MoveNext()
                Next
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ClassificarCasosEmpresaObra()
        Try
            Dim caso1 As New Hashtable
            Dim caso2 As New Hashtable
            Dim caso3 As New Hashtable
            Dim caso4 As New Hashtable
            Dim caso5 As New Hashtable
            Dim aprovEmpresa As AprovEmpresa
            Dim estruturaAprovEmpresa As EstruturaAprovEmpresa

            If listaEmpresasValue.Trim() = "" And listaEmpresasObrasValue.Trim() <> "" Then
                listaEmpresasValue = MontarListaEmpresaString(listaEmpresasObrasValue)

            End If

            If listaEmpresasValue <> "" Then
                ' Caso1 keys are the list entries with each side of the "|" trimmed, matching
                ' the row keys built as empresa & "|" & obra, e.g. "1 | 10" gives "1|10".
                Dim vetEmpresas() As String = listaEmpresasObrasValue.Split(",")
                If vetEmpresas.Length > 0 Then
                    casosDeAprovacaoValue.Add(CasoAprovacaoPendente.Caso1, caso1)
                    casosDeAprovacaoValue.Add(CasoAprovacaoPendente.Caso2, caso2)
                    casosDeAprovacaoValue.Add(CasoAprovacaoPendente.Caso3, caso3)
                    casosDeAprovacaoValue.Add(CasoAprovacaoPendente.Caso4, caso4)
                    casosDeAprovacaoValue.Add(CasoAprovacaoPendente.Caso5, caso5)

                End If
                Dim codigoEmpresaObra As String

                ' Same as the company loop: all pairs start in Caso1, and pairs with a
                ' matching row are moved out below.
                For Each empresa As String In vetEmpresas
                    estruturaAprovEmpresa = New EstruturaAprovEmpresa()
                    estruturaAprovEmpresa.CodigoEmpresaObra = String.Join("|", Array.ConvertAll(empresa.Split("|"c), Function(parte As String) Trim(parte)))

                    caso1.Add(estruturaAprovEmpresa.CodigoEmpresaObra, estruturaAprovEmpresa)
                Next

                aprovEmpresa = New AprovEmpresa()
                aprovEmpresa = ConsultarEstruturaAprovacaoEmpObra(estruturaAprovEmpresa.casoAprovacaoToString(caso1))


                'Adiciona dados na hash table

                For i = 1 To aprovEmpresa.RowCount
                    estruturaAprovEmpresa = New EstruturaAprovEmpresa()
                    With estruturaAprovEmpresa
                        .CodigoEmpresa = CShort(aprovEmpresa.GetColumn("empresa"))
                        .CodigoEmpresaObra = Trim(aprovEmpresa.GetColumn("empresa") & "|" & aprovEmpresa.GetColumn("obra"))
                        .ControlarSequencia = CBool(aprovEmpresa.GetColumn(AprovEmpresa.ColumnNames.ControlarSeq_ApEmp))
                        .NumEstruturaAprovacao = If(IsDBNull(aprovEmpresa.GetColumn(AprovEmpresa.ColumnNames.NumEstruturaAprovacao_ApEmp)), 0, aprovEmpresa.GetColumn(AprovEmpresa.ColumnNames.NumEstruturaAprovacao_ApEmp))
                        codigoEmpresaObra = .CodigoEmpresaObra
                        'Remove do caso1, pois a empresa na classe de aprovação está ativa
                        casosDeAprovacaoValue(CasoAprovacaoPendente.Caso1).remove(codigoEmpresaObra)
                        'Adiciona nos casos específicos
                        If Not .ControlarSequencia Then
                            If IsNothing(.NumEstruturaAprovacao) Or .NumEstruturaAprovacao = 0 Then
                                casosDeAprovacaoValue(CasoAprovacaoPendente.Caso2).add(codigoEmpresaObra, estruturaAprovEmpresa)
                            Else
                                casosDeAprovacaoValue(CasoAprovacaoPendente.Caso4).add(codigoEmpresaObra, estruturaAprovEmpresa)
                            End If
                        Else
                            If IsNothing(.NumEstruturaAprovacao) Or .NumEstruturaAprovacao = 0 Then
                                casosDeAprovacaoValue(CasoAprovacaoPendente.Caso3).add(codigoEmpresaObra, estruturaAprovEmpresa)
                            Else
                                casosDeAprovacaoValue(CasoAprovacaoPendente.Caso5).add(codigoEmpresaObra, estruturaAprovEmpresa)
                            End If
                        End If
                    End With
                    aprovEmpresa.MoveNext()
                Next
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Loads only company, sequence flag and structure number for the listed companies and the
    ''' current type.
    ''' </summary>
    Private Function ConsultarEstruturaAprovacao() As AprovEmpresa
        Try
            Dim aprovEmpresa As New AprovEmpresa()

            With aprovEmpresa

                .Query.AddResultColumn(AprovEmpresa.ColumnNames.Empresa_ApEmp)
                .Query.AddResultColumn(AprovEmpresa.ColumnNames.ControlarSeq_ApEmp)
                .Query.AddResultColumn(AprovEmpresa.ColumnNames.NumEstruturaAprovacao_ApEmp)

                .Where.Empresa_ApEmp.Operator = WhereParameter.Operand.In
                ' The whole comma-separated string is passed as the IN list, so it must hold
                ' only numeric codes.
                .Where.Empresa_ApEmp.Value = listaEmpresasValue
                .Where.Tipo_ApEmp.Value = tipoAprovacaoValue

                ' "AND" joins the company and type conditions.
                .Query.Load("AND")

            End With

            Return aprovEmpresa

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Builds raw SQL rather than the query object, because the match depends on company and
    ''' work together.
    ''' </summary>
    Private Function ConsultarEstruturaAprovacaoEmpObra(empresasObras As String) As AprovEmpresa
        Try
            Dim aprovEmpresa As New AprovEmpresa()
            Dim select1 As New StringBuilder()

            Dim estruturaAprov As New EstruturaAprovEmpresa()

            ' A row for the exact company and work always matches; a company-wide row with
            ' NULL work applies only when no row exists for that company, work and type.
            ' Single quotes are doubled so the list stays one SQL literal; CInt throws if the
            ' type text is not numeric.
            select1.Append(String.Format("SELECT * 
            FROM AprovEmpresa AS ae
            INNER JOIN dbo.fn_ListEmpObr('{0}', ',') AS EMP  
            ON ae.Empresa_ApEmp = EMP.Empresa
            WHERE Tipo_ApEmp = {1}
            AND ((ae.Obra_ApEmp = EMP.obra)
            OR (AE.Obra_ApEmp IS NULL
            AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = empresa AND ap2.Obra_ApEmp = obra AND ap2.Tipo_ApEmp = ae.Tipo_ApEmp)", Replace(empresasObras, "'", "''"), CInt(tipoAprovacaoValue)))

            ' For every type except 9, company-wide rows are also dropped when ObraAprovacoes
            ' holds a value of 0 or more for the pair in the column this type maps to.
            If tipoAprovacaoValue <> 9 Then
                'Tratamento para validação para retornar em caso de haver alguma não usuária do tipo processo
                select1.Append(String.Format(" AND NOT EXISTS(
                    SELECT NULL 
                    FROM ObraAprovacoes AS oa 
                    WHERE oa.Empresa_oa = empresa 
                    AND oa.Obra_oa = obra 
                    AND {0} >= 0)", estruturaAprov.retornaColunaNumAprovObra(CType(tipoAprovacaoValue, EnTipoAprovacaoDepto))))
            End If

            ' The closing pair ends the OR group and then the outer AND, so the ObraAprovacoes
            ' check above applies only to the company-wide branch where Obra_ApEmp is NULL,
            ' never to rows matching the work directly.
            select1.Append("))") 'fecha o AND NOT EXISTS e o AND

            aprovEmpresa.loadDefaultView(select1.ToString())

            Return aprovEmpresa

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Turns a "empresa|obra" list into a comma-separated list of distinct company codes.
    ''' </summary>
    Private Function MontarListaEmpresaString(ByVal listaEmpresasObras As String) As String
        Try
            Dim sql As Object = String.Empty
            Dim rs As New UAUADODB.Recordset
            Dim aprovEmpresa As New AprovEmpresa

            Dim tableEmpresaObra As Hashtable
            Dim tableObras As Hashtable
            Dim empresa As Int16
            Dim obra As String = String.Empty
            Dim listaEmpresas As String = String.Empty


            If listaEmpresasObras <> "" Then

                ' Quotes are doubled so the list stays one SQL literal.
                sql += $"SELECT * FROM fn_listempobr('{Replace(listaEmpresasObras, "'", "''")}', ',' ) AS EmpObr "


                rs = aprovEmpresa.LoadSqlRecordset(sql)

                If rs.RecordCount > 0 Then

                    tableEmpresaObra = New Hashtable

                    While Not rs.EOF

                        ' A NULL company becomes 0, because Nothing for Int16 is 0.
                        empresa = If(Not IsDBNull(rs.Fields.Item("Empresa").Value), Convert.ToInt16(rs.Fields.Item("Empresa").Value), Nothing)
                        obra = If(IsDBNull(rs.Fields.Item("obra").Value), "", rs.Fields.Item("obra").Value)

                        ' Only the first sighting of a company appends it, so the list keeps
                        ' first-appearance order and has no repeats.
                        If Not tableEmpresaObra.ContainsKey(empresa) Then
                            tableObras = New Hashtable
                            tableEmpresaObra.Add(empresa, tableObras)

                            listaEmpresas += empresa & ","
                        End If

                        tableObras = DirectCast(tableEmpresaObra.Item(empresa), Hashtable)

                        If Not tableObras.ContainsKey(obra) Then
                            tableObras.Add(obra, obra)
                        End If


                        rs.MoveNext()
                    End While


                    If listaEmpresas <> "" Then
                        ' Drops the trailing comma: "1,2," becomes "1,2".
                        listaEmpresas = Mid(listaEmpresas, 1, Len(listaEmpresas) - 1)
                    End If


                End If


            End If

            ' Empty input or no rows returns an empty string.
            Return listaEmpresas
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    '''     Recupera ou atribui o criterio de pesquisa de usuário para aprovação
    ''' </summary>
    Public Property UsrLogin() As String

        Get
            Return usrLoginValue
        End Get

        Set(ByVal Value As String)
            usrLoginValue = Value
        End Set
    End Property


    ''' <summary>
    '''     Recupera ou atribui o valor de empresas separados por virgula, que será utilizado como criterio para retornar as aprovações
    ''' </summary>
    Public Property ListaEmpresas() As String

        Get
            Return listaEmpresasValue
        End Get

        Set(ByVal Value As String)
            listaEmpresasValue = Value
        End Set
    End Property


    ''' <summary>
    '''     Recupera ou atribui o valor do tipo de aprovação que será verificado:
    ''' 
    '''            1. Pedidos
    '''            2. Cotação
    ''' </summary>
    Public Property TipoAprovacao() As String

        Get
            Return tipoAprovacaoValue
        End Get

        Set(ByVal Value As String)
            Me.tipoAprovacaoValue = Value
        End Set
    End Property

    Public Property ListaEmpresasObras() As String

        Get
            Return listaEmpresasObrasValue
        End Get

        Set(ByVal Value As String)
            listaEmpresasObrasValue = Value
        End Set
    End Property

    ''' <summary>
    '''     Recupera ou atribui uma string com os filtros necessários no formato chave=valor separados por vírgula. Ao fazer o cast, utilizar Enumerador
    ''' </summary>
    Public Property ListaFiltros() As String
        Get
            Return listaFiltrosValue
        End Get

        Set(ByVal Value As String)
            listaFiltrosValue = Value
        End Set
    End Property

    ''' <summary>
    '''     Recupera ou atribui um valor inteiro para filtragem do departamento em que a aprovação está
    ''' </summary>
    Public Property DepartamentoAprov() As String
        Get
            Return departamentoValue
        End Get

        Set(ByVal Value As String)
            departamentoValue = Value
        End Set
    End Property

    ''' <summary>
    '''     Recupera ou atribui um valor inteiro do cargo que será usado para filtragem das aprovações
    ''' </summary>
    Public Property CargoAprov() As String
        Get
            Return cargoValue
        End Get

        Set(ByVal Value As String)
            cargoValue = Value
        End Set
    End Property

    ''' <summary>
    '''     Construtor padrão da classe
    ''' </summary>
    Public Sub New()
        usrLoginValue = ""
        listaEmpresasValue = ""
        tipoAprovacaoValue = ""
        listaEmpresasObrasValue = ""
        listaFiltrosValue = ""
        departamentoValue = ""
        cargoValue = ""
    End Sub

    ''' <summary>
    '''     Construtor geral da classe, somente esta sobrecarga está habilitada para ser construido a partir da Fabrica
    ''' </summary>
    ''' <param name="usrLogin">
    '''     String com o usuário logado
    ''' </param>
    ''' <param name="listaEmpresas">
    '''     String com as empresas
    ''' </param>
    ''' <param name="listaEmpresasObras">
    '''     String com as obras e empresas no formato empresa | obra , empresa | obra.. 
    ''' </param>
    ''' <param name="tipoAprovacao">
    '''     String com o tipo de processo de aprovação
    ''' </param>
    ''' <param name="listaFiltros">
    '''     String com os filtros adicionais para a recuperação dos documentos de aprovação
    ''' </param>
    Public Sub New(ByVal usrLogin As String, ByVal listaEmpresas As String, ByVal listaEmpresasObras As String,
                   ByVal tipoAprovacao As String, ByVal listaFiltros As String, ByVal departamento As String, ByVal cargo As String)
        ' Nothing becomes "" so the string checks during classification can run.
        usrLoginValue = If(Not IsNothing(usrLogin), usrLogin, "")
        tipoAprovacaoValue = If(Not IsNothing(tipoAprovacao), tipoAprovacao, "")
        listaEmpresasValue = If(Not IsNothing(listaEmpresas), listaEmpresas, "")
        listaEmpresasObrasValue = If(Not IsNothing(listaEmpresasObras), listaEmpresasObras, "")
        listaFiltrosValue = If(Not IsNothing(listaFiltros), listaFiltros, "")
        departamentoValue = If(Not IsNothing(departamento), departamento, "")
        cargoValue = If(Not IsNothing(cargo), cargo, "")
    End Sub

    ''' <summary>
    '''     Construtor geral da classe, somente esta sobrecarga está habilitada para ser construido a partir da Fabrica
    ''' </summary>
    ''' <param name="usrLogin">
    '''     String com o usuário logado
    ''' </param>
    ''' <param name="listaEmpresas">
    '''     String com as empresas
    ''' </param>
    ''' <param name="tipoAprovacao">
    '''     String com o tipo de processo de aprovação
    ''' </param>
    Public Sub CriaInstancia(ByVal usrLogin As String, ByVal listaEmpresas As String, ByVal tipoAprovacao As String)
        usrLoginValue = If(Not IsNothing(usrLogin), usrLogin, "")
        tipoAprovacaoValue = If(Not IsNothing(tipoAprovacao), tipoAprovacao, "")
        listaEmpresasValue = If(Not IsNothing(listaEmpresas), listaEmpresas, "")
        ' This overload clears the pairs, so a later query outside type 3 loads them from the
        ' user's works.
        listaEmpresasObrasValue = ""
        listaFiltrosValue = ""
        departamentoValue = ""
        cargoValue = ""

    End Sub

    ''' <summary>
    '''     Construtor geral da classe, somente esta sobrecarga está habilitada para ser construido a partir da Fabrica
    ''' </summary>
    ''' <param name="usrLogin">
    '''     String com o usuário logado
    ''' </param>
    ''' <param name="listaEmpresas">
    '''     String com as empresas
    ''' </param>
    ''' <param name="listaEmpresasObras">
    '''     String com as empresas e obras no formato "empresa | obra"
    ''' </param>
    ''' <param name="tipoAprovacao">
    '''     String com o tipo de processo de aprovação
    ''' </param>
    ''' <param name="listaFiltros">
    '''     String com os filtros adicionais para a recuperação dos documentos de aprovação
    ''' </param>
    Public Sub CriaInstanciaComFiltro(ByVal usrLogin As String, ByVal listaEmpresas As String, ByVal listaEmpresasObras As String,
                                      ByVal tipoAprovacao As String, ByVal listaFiltros As String, Optional ByVal departamento As String = "", Optional ByVal cargo As String = "")
        usrLoginValue = If(Not IsNothing(usrLogin), usrLogin, "")
        tipoAprovacaoValue = If(Not IsNothing(tipoAprovacao), tipoAprovacao, "")
        listaEmpresasValue = If(Not IsNothing(listaEmpresas), listaEmpresas, "")
        listaEmpresasObrasValue = If(Not IsNothing(listaEmpresasObras), listaEmpresasObras, "")
        listaFiltrosValue = If(Not IsNothing(listaFiltros), listaFiltros, "")
        departamentoValue = If(Not IsNothing(departamento), departamento, "")
        cargoValue = If(Not IsNothing(cargo), cargo, "")
    End Sub

#Region " IDisposable Members "

    Overloads Sub Dispose() Implements IDisposable.Dispose
        ' The class holds no unmanaged resources; Dispose only suppresses finalization.
        GC.SuppressFinalize(Me)
    End Sub

#End Region


End Class
