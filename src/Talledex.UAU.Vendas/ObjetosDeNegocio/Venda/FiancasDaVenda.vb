' Holds the guarantee data of one sale as serializable properties and moves it between the
' VendasFiancas table, SQL text and validation messages. Consultar selects the row by company,
' obra and sale number and hands it to Carregar, which copies each column into the properties and
' puts a default in place of each null column. RetornaInsert turns the current properties into one
' INSERT statement for the caller to run, and Excluir finds and deletes the matching row.
' estaValida checks the properties against the sale date and sale type and fills the
' Inconsistencias list, which the caller reads after the call.
Imports System.Text
Imports System.Xml.Serialization
Imports Talledex.UAU.Repositorio

Namespace ObjetosDeNegocio.Venda

    ''' <summary>
    ''' Each instance carries the guarantee of one sale. The sale key (company, obra, sale number)
    ''' is not kept as state and is passed to each data-access method instead. Validation results
    ''' are kept between calls in the messages list.
    ''' </summary>
    Public Class FiancasDaVenda
        Implements IDisposable

        ''' <summary>
        ''' Set only after a disposing call, so a second Dispose(True) does nothing.
        ''' </summary>
        Private disposed As Boolean = False
        ''' <summary>
        ''' Starts empty, so Inconsistencias never returns Nothing before the first validation.
        ''' estaValida replaces this list rather than clearing it.
        ''' </summary>
        Private _inconsistencias As List(Of String) = New List(Of String)

        ''' <summary>
        ''' Public entry of the standard dispose pattern. It runs the managed cleanup and then tells
        ''' the runtime that this object needs no finalization.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' Overridable, so a derived class can add its own cleanup and then call this one. When
        ''' disposing is False, nothing is released and the flag stays unset.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If (Not disposed) Then

                If (disposing) Then

                    ' The only resource released is the message list. Clearing it empties it for
                    ' any caller that still holds the same reference.
                    If _inconsistencias IsNot Nothing Then
                        _inconsistencias.Clear()
                    End If

                    disposed = True
                End If
            End If
        End Sub
        ''' <summary>
        ''' Returns the live list, not a copy. A reference taken before estaValida keeps the
        ''' previous messages, because that method assigns a new list to the field.
        ''' </summary>
        Public ReadOnly Property Inconsistencias As List(Of String)
            Get
                Return _inconsistencias
            End Get
        End Property
        ''' <summary>
        '''Tipo de Fiança
        ''' </summary>        
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property TipoFianca As Integer
        ''' <summary>
        '''Dados da Fiança 1
        ''' </summary>        
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Txt1Fianca As String
        ''' <summary>
        '''Dados da Fiança 2
        ''' </summary>        
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Txt2Fianca As String
        ''' <summary>
        '''Dados da Fiança 3
        ''' </summary>        
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Txt3Fianca As String
        ''' <summary>
        '''Valor da Fiança
        ''' </summary>        
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValFianca As Decimal
        ''' <summary>
        '''Data da Fiança
        ''' </summary>        
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataFianca As Date?

        ''' <summary>
        ''' Reports whether the first text field holds any characters. An empty string and Nothing
        ''' both give False.
        ''' </summary>
        <XmlIgnore()>
        Public ReadOnly Property DadosFianca1Specified As Boolean
            Get
                Return Not String.IsNullOrEmpty(Txt1Fianca)
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property DadosFianca2Specified As Boolean
            Get
                Return Not String.IsNullOrEmpty(Txt2Fianca)
            End Get
        End Property

        <XmlIgnore()>
        Public ReadOnly Property DadosFianca3Specified As Boolean
            Get
                Return Not String.IsNullOrEmpty(Txt3Fianca)
            End Get
        End Property

        ''' <summary>
        ''' Always False. By the XmlSerializer "Specified" convention, this keeps the messages list
        ''' out of the serialized XML.
        ''' </summary>
        <XmlIgnore()>
        Public ReadOnly Property InconsistenciasSpecified As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Pairs with DataFianca by the XmlSerializer "Specified" naming convention, so the date
        ''' element is written only when the nullable date has a value.
        ''' </summary>
        <XmlIgnore()>
        Public ReadOnly Property DataFiancaSpecified As Boolean
            Get
                Return DataFianca.HasValue()
            End Get
        End Property

        ''' <summary>
        ''' Builds, but does not run, one INSERT for this guarantee under the given sale key. Column
        ''' values follow the order of the column list. Text and date values are quoted, numeric key
        ''' parts are written bare, and the value column is quoted as well. The builder is returned
        ''' so the caller can add more text before executing it.
        ''' </summary>
        Public Function RetornaInsert(Empresa As Short, Obra As String, NumeroDaVenda As Integer) As StringBuilder
            Dim Retorno As New StringBuilder
            Try

                ' Columns are named explicitly, so the VALUES order below must follow this list:
                ' company, obra, sale number, type, the three texts, date, value.
                Retorno.AppendLine("INSERT INTO VendasFiancas (Empresa_vf, Obra_vf, NumVen_vf, TipoFianca_vf, Txt1Fianca_vf, Txt2Fianca_vf, Txt3Fianca_vf, DataFianca_vf, ValFianca_vf) ")
                Retorno.AppendLine("VALUES (")
                Retorno.AppendFormat("   {0}  ", Empresa)
                ' Each single quote is doubled inside the literal, so a quote in the obra text
                ' stays part of the string. For example, O'Neil becomes 'O''Neil'.
                Retorno.AppendFormat(", '{0}' ", Replace(Obra, "'", "''"))
                Retorno.AppendFormat(",  {0}  ", NumeroDaVenda)
                Retorno.AppendFormat(",  {0}  ", TipoFianca)

                ' Only Nothing becomes SQL NULL. An empty string is written as '' instead. After
                ' Carregar, null columns come back as empty strings, so a loaded and reinserted
                ' record stores '' rather than NULL.
                If (Txt1Fianca Is Nothing) Then
                    Retorno.AppendFormat(",  NULL")
                Else
                    Retorno.AppendFormat(",  '{0}'  ", Replace(Txt1Fianca, "'", "''"))
                End If

                If (Txt2Fianca Is Nothing) Then
                    Retorno.AppendFormat(",  NULL")
                Else
                    Retorno.AppendFormat(",  '{0}'  ", Replace(Txt2Fianca, "'", "''"))
                End If

                If (Txt3Fianca Is Nothing) Then
                    Retorno.AppendFormat(",  NULL")
                Else
                    Retorno.AppendFormat(",  '{0}'  ", Replace(Txt3Fianca, "'", "''"))
                End If

                If (Not DataFianca.HasValue) Then
                    Retorno.AppendFormat(",  NULL")
                Else
                    ' The date is written as year, month and day with no separators, using the
                    ' invariant culture, so neither the process culture nor the database's
                    ' day-month order changes how it is read.
                    Retorno.AppendFormat(" , '{0}' ", DataFianca.Value.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture))
                End If

                ' Decimal.ToString() uses the current culture and adds no group separators. The
                ' only comma it can produce is the decimal mark, and that comma is replaced by a
                ' dot. For example, 1234,56 under a comma culture becomes '1234.56'. Zero is
                ' written as '0', not NULL.
                Retorno.AppendFormat(" ,  '{0}' ", ValFianca.ToString().Replace(",", "."))

                ' Closes the VALUES list and ends the statement with a semicolon and a line break,
                ' so further statements can follow it in the same text.
                Retorno.AppendLine("  ); ")

                Return Retorno
            Catch ex As Exception
                ' A bare Throw rethrows the caught exception with its stack trace intact, so
                ' callers see the original failure unchanged.
                Throw
            End Try


        End Function

        ''' <summary>
        ''' Exclui a Fiança de acordo chave primária
        ''' </summary>
        ''' <param name="Empresa"></param>
        ''' <param name="Obra"></param>
        ''' <param name="NumeroDaVenda"></param>
        Public Sub Excluir(Empresa As Short, Obra As String, NumeroDaVenda As Integer)

            ' The info object created here is replaced by the one from GetInfoData when a row is
            ' found. Otherwise it is never used.
            Dim fianca As New VendasFiancas
            Dim infoFianca As New VendasFiancasInfo
            Dim filtro As Text.StringBuilder = New Text.StringBuilder

            Try
                ' The filter uses the full sale key, with quotes in obra doubled as in
                ' RetornaInsert. The delete therefore applies only to the guarantee of that single
                ' sale.
                filtro.AppendLine("SELECT * FROM VendasFiancas ")
                filtro.AppendFormat("WHERE Empresa_vf = {0} AND Obra_vf = '{1}' AND NumVen_vf = {2}", Empresa, Replace(Obra, "'", "''"), NumeroDaVenda)

                fianca.LoadSqlRecordset(filtro.ToString(), Nothing, 4)
                ' When no row matches, the method returns without error and without calling
                ' Delete. Deleting a guarantee that does not exist is a silent no-op.
                If fianca.RowCount > 0 Then
                    infoFianca = fianca.GetInfoData()
                    fianca.Delete(infoFianca)
                End If

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Verifica se a fiança já foi cadastrada. Caso sim, carrega o mesmo.
        ''' </summary>
        ''' <param name="Empresa"></param>
        ''' <param name="Obra"></param>
        ''' <param name="NumeroDaVenda"></param>
        Public Sub Consultar(Empresa As Short, Obra As String, NumeroDaVenda As Integer)

            ' Same lookup as Excluir. The difference is that the result is loaded into this
            ' instance instead of being deleted.
            Dim fianca As New VendasFiancas
            Dim filtro As Text.StringBuilder = New Text.StringBuilder

            Try
                filtro.AppendLine("SELECT * FROM VendasFiancas ")
                filtro.AppendFormat("WHERE Empresa_vf = {0} AND Obra_vf = '{1}' AND NumVen_vf = {2}", Empresa, Replace(Obra, "'", "''"), NumeroDaVenda)

                fianca.LoadSqlRecordset(filtro.ToString(), Nothing, 4)
                ' When no row is found, Carregar is not called and every property keeps its
                ' earlier value. A caller reusing an instance can therefore see old data after a
                ' lookup that finds nothing.
                If fianca.RowCount > 0 Then
                    Carregar(fianca.GetInfoData())
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Copies a row's columns into the properties. Every nullable column is first reset to a
        ''' default and then overwritten only when the column is not null, so no value from an
        ''' earlier load survives a null column.
        ''' </summary>
        Public Sub Carregar(dadosDaFianca As VendasFiancasInfo)
            Try
                ' A Nothing argument leaves all properties untouched, with no error.
                If dadosDaFianca Is Nothing Then Exit Sub

                ' The type column is read without a null check, unlike the columns below.
                TipoFianca = dadosDaFianca.TipoFianca_vf

                ' A null text column becomes an empty string, not Nothing. This affects
                ' RetornaInsert, which writes '' for empty strings and NULL only for Nothing.
                Txt1Fianca = String.Empty
                If Not dadosDaFianca.IsColumnNull(dadosDaFianca.ColumnNames.Txt1Fianca_vf) Then Txt1Fianca = dadosDaFianca.Txt1Fianca_vf

                Txt2Fianca = String.Empty
                If Not dadosDaFianca.IsColumnNull(dadosDaFianca.ColumnNames.Txt2Fianca_vf) Then Txt2Fianca = dadosDaFianca.Txt2Fianca_vf

                Txt3Fianca = String.Empty
                If Not dadosDaFianca.IsColumnNull(dadosDaFianca.ColumnNames.Txt3Fianca_vf) Then Txt3Fianca = dadosDaFianca.Txt3Fianca_vf

                ' A null date column clears the nullable date, so DataFiancaSpecified then returns
                ' False.
                DataFianca = Nothing
                If Not dadosDaFianca.IsColumnNull(dadosDaFianca.ColumnNames.DataFianca_vf) Then DataFianca = dadosDaFianca.DataFianca_vf

                ' A null value column becomes 0, which the validation rules treat the same as a
                ' value that was never filled.
                ValFianca = 0
                If Not dadosDaFianca.IsColumnNull(dadosDaFianca.ColumnNames.ValFianca_vf) Then ValFianca = dadosDaFianca.ValFianca_vf

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Runs every check, without stopping at the first failure, and returns False if any check
        ''' fails. Each failure adds one user-facing message. The first checks depend on the sale
        ''' type, and the Select Case below applies the fields required or forbidden for each
        ''' guarantee type.
        ''' </summary>
        Public Function estaValida(dataVenda As Date, tipoVenda As Integer) As Boolean
            Dim resultado As Boolean = True
            Dim validacoes As New Validacoes.ValidacoesDaVenda
            Dim validacoesGerais As New Validacoes.ValidacoesGerais
            Try

                ' A fresh list per call means messages from an earlier validation never mix with
                ' this run. References to the old list taken through Inconsistencias are not
                ' cleared.
                _inconsistencias = New List(Of String)

                ' These six checks take both the guarantee type and the sale type. The same
                ' guarantee data can pass for one kind of sale and fail for another, and these
                ' messages come before any type-specific ones.
                If Not validacoes.TipoDeFiancaPermitidoParaVendaTransacaoFinanceiraERevenda(TipoFianca, tipoVenda) Then
                    resultado = False
                    _inconsistencias.Add("    - Para vendas do tipo 0-Venda, 3-Transação Financeira ou 4-Revenda, só é permitido o tipo de fiança 1-Fiador.")
                End If

                If Not validacoes.EhPermitidoPreenchimentoDoCampoDadosDaFianca1(Txt1Fianca, TipoFianca, tipoVenda) Then
                    resultado = False
                    _inconsistencias.Add("    - O campo Dados da Fiança 1 só pode ser preenchido caso a venda seja do tipo 1-Aluguel, 2-Aluguel Garantido ou 5-Aluguel Shopping.")
                End If

                If Not validacoes.EhPermitidoPreenchimentoDoCampoDadosDaFianca2(Txt2Fianca, TipoFianca, tipoVenda) Then
                    resultado = False
                    _inconsistencias.Add("    - O campo Dados da Fiança 2 só pode ser preenchido caso a venda seja do tipo 1-Aluguel, 2-Aluguel Garantido ou 5-Aluguel Shopping.")
                End If

                If Not validacoes.EhPermitidoPreenchimentoDoCampoDadosDaFianca3(Txt3Fianca, TipoFianca, tipoVenda) Then
                    resultado = False
                    _inconsistencias.Add("    - O campo Dados da Fiança 3 só pode ser preenchido caso a venda seja do tipo 1-Aluguel, 2-Aluguel Garantido ou 5-Aluguel Shopping.")
                End If

                If Not validacoes.EhPermitidoPreenchimentoDoCampoDataDaFianca(DataFianca, TipoFianca, tipoVenda) Then
                    resultado = False
                    _inconsistencias.Add("    - O campo Data da Fiança só pode ser preenchido caso a venda seja do tipo 1-Aluguel, 2-Aluguel Garantido ou 5-Aluguel Shopping.")
                End If

                If Not validacoes.EhPermitidoPreenchimentoDoCampoValorDaFianca(ValFianca, TipoFianca, tipoVenda) Then
                    resultado = False
                    _inconsistencias.Add("    - O campo Valor da Fiança só pode ser preenchido caso a venda seja do tipo 1-Aluguel, 2-Aluguel Garantido ou 5-Aluguel Shopping.")
                End If

                ' The type-specific rules fix which of the three texts, the date and the value
                ' must be filled or left empty. Required texts are also limited to 150 characters.
                ' Errors here add to any sale-type messages above rather than replacing them.
                Select Case TipoFianca '(0-Sem fiança, 1-Fiadores, 2-Fiança bancária, 3-Caução, 4-Seguro fiança locatícia, 5-Carta fiança, 6-Título de capitalização, 7-Imóvel em garantia)

                    ' Type 0 needs only the first text. Filling the second or third text, a date
                    ' or a positive value each adds its own message.
                    Case 0 '0-Sem fiança

                        ' The length check runs only when the text is present. A missing field
                        ' gives one "required" message, never a length message as well.
                        If String.IsNullOrEmpty(Txt1Fianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 1 (Autorizado) é obrigatório para fianças do tipo 0 - Sem fiança.")
                        ElseIf Not validacoesGerais.TestarQuantidadeDeCaracteres(Txt1Fianca, 150) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 1 (Autorizado) deve ter no máximo 150 caracateres para fianças do tipo 0 - Sem fiança.")
                        End If

                        If Not String.IsNullOrEmpty(Txt2Fianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 2 não deve ser preenchido para fianças do tipo 0 - Sem fiança.")
                        End If

                        If Not String.IsNullOrEmpty(Txt3Fianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 3 não deve ser preenchido para fianças do tipo 0 - Sem fiança.")
                        End If

                        ' For the types that forbid a date, filling one adds a message. Type 7 has
                        ' neither a date rule nor a date check.
                        If validacoes.PreencheuData(DataFianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Data não deve ser preenchido para fianças do tipo 0 - Sem fiança.")
                        End If

                        If validacoes.ValorMaiorQueZero(ValFianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Valor não deve ser preenchido para fianças do tipo 0 - Sem fiança.")
                        End If

                    ' Type 1 forbids every field. Empty texts, no date and a value that is not
                    ' greater than zero are the only combination that passes this block.
                    Case 1 '1-Fiadores

                        If Not String.IsNullOrEmpty(Txt1Fianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 1 não deve ser preenchido para fianças do tipo 1 - Fiadores.")
                        End If

                        If Not String.IsNullOrEmpty(Txt2Fianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 2 não deve ser preenchido para fianças do tipo 1 - Fiadores.")
                        End If

                        If Not String.IsNullOrEmpty(Txt3Fianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 3 não deve ser preenchido para fianças do tipo 1 - Fiadores.")
                        End If

                        If validacoes.PreencheuData(DataFianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Data não deve ser preenchido para fianças do tipo 1 - Fiadores.")
                        End If

                        If validacoes.ValorMaiorQueZero(ValFianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Valor não deve ser preenchido para fianças do tipo 1 - Fiadores.")
                        End If

                    ' Type 2 requires all three texts, a date checked against the sale date, and a
                    ' positive value that is also within the system's value range.
                    Case 2 '2-Fiança bancária

                        If String.IsNullOrEmpty(Txt1Fianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 1 (Cobrança) é obrigatório para fianças do tipo 2 - Fiança bancária.")
                        ElseIf Not validacoesGerais.TestarQuantidadeDeCaracteres(Txt1Fianca, 150) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 1 (Cobrança) deve ter no máximo 150 caracateres para fianças do tipo 2 - Fiança bancária.")
                        End If

                        If String.IsNullOrEmpty(Txt2Fianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 2 (Banco) é obrigatório para fianças do tipo 2 - Fiança bancária.")
                        ElseIf Not validacoesGerais.TestarQuantidadeDeCaracteres(Txt2Fianca, 150) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 2 (Banco) deve ter no máximo 150 caracateres para fianças do tipo 2 - Fiança bancária.")
                        End If

                        If String.IsNullOrEmpty(Txt3Fianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 3 (Agência) é obrigatório para fianças do tipo 2 - Fiança bancária.")
                        ElseIf Not validacoesGerais.TestarQuantidadeDeCaracteres(Txt3Fianca, 150) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 3 (Agência) deve ter no máximo 150 caracateres para fianças do tipo 2 - Fiança bancária.")
                        End If

                        ' The comparison with the sale date runs only once a date exists. An
                        ' absent date produces a single "required" message.
                        If Not validacoes.PreencheuData(DataFianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Data de Vencimento da fiança é obrigatório para fianças do tipo 2 - Fiança bancária.")
                        ElseIf Not validacoes.DataReferenciaMaiorIgualQueParametro(dataVenda, DataFianca, DateInterval.Day) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Data de Vencimento da fiança deve ser maior que a Data da venda para fianças do tipo 2 - Fiança bancária.")
                        End If

                        ' The range check inside the Else is reached only when the positive-value
                        ' test has passed. A zero or negative value therefore gets one message,
                        ' not a range message too.
                        If Not validacoes.ValorMaiorQueZero(ValFianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Valor da Fiança é obrigatório para fianças do tipo 2 - Fiança bancária.")
                        Else
                            If Not validacoes.ValorMaiorQueZero(ValFianca) Then
                                resultado = False
                                _inconsistencias.Add("    - O campo Valor da Fiança informada deve ser maior que zero para fianças do tipo 2 - Fiança bancária.")
                            End If

                            If Not validacoesGerais.EstaNoIntervaloDeValores(ValFianca) Then
                                resultado = False
                                _inconsistencias.Add("    - O campo Valor da Fiança extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                            End If
                        End If

                    ' Type 3 forbids the first text but requires the second and third texts, a
                    ' date and a positive value in range.
                    Case 3 '3-Caução

                        ' Unlike the empty-string tests elsewhere, this test ignores whitespace,
                        ' so a first text of only spaces passes here. Under type 1, the same
                        ' spaces would be reported.
                        If Not String.IsNullOrWhiteSpace(Txt1Fianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 1 não deve ser preenchido para fianças do tipo 3 - Caução.")
                        End If

                        If String.IsNullOrEmpty(Txt2Fianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 2 (Banco) é obrigatório para fianças do tipo 3 - Caução.")
                        ElseIf Not validacoesGerais.TestarQuantidadeDeCaracteres(Txt2Fianca, 150) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 2 (Banco) deve ter no máximo 150 caracateres para fianças do tipo 3 - Caução.")
                        End If

                        If String.IsNullOrEmpty(Txt3Fianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 3 (Agência) é obrigatório para fianças do tipo 3 - Caução.")
                        ElseIf Not validacoesGerais.TestarQuantidadeDeCaracteres(Txt3Fianca, 150) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 3 (Agência) deve ter no máximo 150 caracateres para fianças do tipo 3 - Caução.")
                        End If

                        If Not validacoes.PreencheuData(DataFianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Data do Depósito é obrigatório para fianças do tipo 3 - Caução.")
                        ElseIf Not validacoes.DataReferenciaMaiorIgualQueParametro(dataVenda, DataFianca, DateInterval.Day) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Data do Depósito da fiança deve ser maior que a data da venda para fianças do tipo 3 - Caução.")
                        End If

                        If Not validacoes.ValorMaiorQueZero(ValFianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Valor do Depósito da fiança é obrigatório para fianças do tipo 3 - Caução.")
                        Else
                            If Not validacoes.ValorMaiorQueZero(ValFianca) Then
                                resultado = False
                                _inconsistencias.Add("    - O campo Valor do Depósito da fiança informada deve ser maior que zero para fianças do tipo 3 - Caução.")
                            End If

                            If Not validacoesGerais.EstaNoIntervaloDeValores(ValFianca) Then
                                resultado = False
                                _inconsistencias.Add("    - O campo Valor do Depósito extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                            End If
                        End If

                    ' Type 4 requires only the first text among the three, plus a date and a
                    ' positive value in range. The second and third texts must stay empty.
                    Case 4 '4-Seguro fiança locatícia

                        If String.IsNullOrEmpty(Txt1Fianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 1 (Seguradora) é obrigatório para fianças do tipo 4 - Seguro fiança locatícia.")
                        ElseIf Not validacoesGerais.TestarQuantidadeDeCaracteres(Txt1Fianca, 150) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 1 (Seguradora) deve ter no máximo 150 caracateres para fianças do tipo 4 - Seguro fiança locatícia.")
                        End If

                        If Not String.IsNullOrEmpty(Txt2Fianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 2 não deve ser preenchido para fianças do tipo 4 - Seguro fiança locatícia.")
                        End If

                        If Not String.IsNullOrEmpty(Txt3Fianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 3 não deve ser preenchido para fianças do tipo 4 - Seguro fiança locatícia.")
                        End If

                        If Not validacoes.PreencheuData(DataFianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Data do Vencimento é obrigatório para fianças do tipo 4 - Seguro fiança locatícia.")
                        ElseIf Not validacoes.DataReferenciaMaiorIgualQueParametro(dataVenda, DataFianca, DateInterval.Day) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Data do Vencimento da fiança deve ser maior que a data da venda para fianças do tipo 4 - Seguro fiança locatícia.")
                        End If

                        If Not validacoes.ValorMaiorQueZero(ValFianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Valor da Fiança é obrigatório para fianças do tipo 4 - Seguro fiança locatícia.")
                        Else
                            If Not validacoes.ValorMaiorQueZero(ValFianca) Then
                                resultado = False
                                _inconsistencias.Add("    - O campo Valor da Fiança informada deve ser maior que zero para fianças do tipo 4 - Seguro fiança locatícia.")
                            End If

                            If Not validacoesGerais.EstaNoIntervaloDeValores(ValFianca) Then
                                resultado = False
                                _inconsistencias.Add("    - O campo Valor da Fiança extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                            End If
                        End If

                    ' Type 5 requires all three texts and forbids both a date and a positive
                    ' value, like types 0 and 1 for those two fields.
                    Case 5 '5-Carta fiança

                        If String.IsNullOrEmpty(Txt1Fianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 1 (Cobrança) é obrigatório para fianças do tipo 5 - Carta fiança.")
                        ElseIf Not validacoesGerais.TestarQuantidadeDeCaracteres(Txt1Fianca, 150) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 1 (Cobrança) deve ter no máximo 150 caracateres para fianças do tipo 5 - Carta fiança.")
                        End If

                        If String.IsNullOrEmpty(Txt2Fianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 2 (Cedente) é obrigatório para fianças do tipo 5 - Carta fiança.")
                        ElseIf Not validacoesGerais.TestarQuantidadeDeCaracteres(Txt2Fianca, 150) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 2 (Cedente) deve ter no máximo 150 caracateres para fianças do tipo 5 - Carta fiança.")
                        End If

                        If String.IsNullOrEmpty(Txt3Fianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 3 (Contato) é obrigatório para fianças do tipo 5 - Carta fiança.")
                        ElseIf Not validacoesGerais.TestarQuantidadeDeCaracteres(Txt3Fianca, 150) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 3 (Contato) deve ter no máximo 150 caracateres para fianças do tipo 5 - Carta fiança.")
                        End If

                        If validacoes.PreencheuData(DataFianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Data não deve ser preenchido para fianças do tipo 5 - Carta fiança.")
                        End If

                        If validacoes.ValorMaiorQueZero(ValFianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Valor não deve ser preenchido para fianças do tipo 5 - Carta fiança.")
                        End If

                    ' Type 6 checks the first and second texts, the date and the value. The third
                    ' text is not examined in this block, so it may be filled or left empty.
                    Case 6 '6-Título de capitalização

                        If String.IsNullOrEmpty(Txt1Fianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 1 (Seguradora) é obrigatório para fianças do tipo 6 - Título de capitalização.")
                        ElseIf Not validacoesGerais.TestarQuantidadeDeCaracteres(Txt1Fianca, 150) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 1 (Seguradora) deve ter no máximo 150 caracateres para fianças do tipo 6 - Título de capitalização.")
                        End If

                        If String.IsNullOrEmpty(Txt2Fianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 2 (Número do título) é obrigatório para fianças do tipo 6 - Título de capitalização.")
                        ElseIf Not validacoesGerais.TestarQuantidadeDeCaracteres(Txt2Fianca, 150) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 2 (Número do título) deve ter no máximo 150 caracateres para fianças do tipo 6 - Título de capitalização.")
                        End If

                        If Not validacoes.PreencheuData(DataFianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Data do Depósito é obrigatório para fianças do tipo 6 - Título de capitalização.")
                        ElseIf Not validacoes.DataReferenciaMaiorIgualQueParametro(dataVenda, DataFianca, DateInterval.Day) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Data do Depósito da fiança deve ser maior que a Data da venda para fianças do tipo 6 - Título de capitalização.")
                        End If

                        If Not validacoes.ValorMaiorQueZero(ValFianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Valor da Depósito da fiança é obrigatório para fianças do tipo 6 - Título de capitalização.")
                        Else
                            If Not validacoes.ValorMaiorQueZero(ValFianca) Then
                                resultado = False
                                _inconsistencias.Add("    - O campo Valor do Depósito da fiança informada deve ser maior que zero para fianças do tipo 6 - Título de capitalização.")
                            End If

                            If Not validacoesGerais.EstaNoIntervaloDeValores(ValFianca) Then
                                resultado = False
                                _inconsistencias.Add("    - O campo Valor do Depósito da fiança extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                            End If
                        End If

                    Case 7 '7-Imóvel em garantia
                        ' The whitespace-aware test means a first text of only spaces counts as
                        ' missing here. Under the other types, the same spaces count as filled and
                        ' go on to the length check.
                        If String.IsNullOrWhiteSpace(Txt1Fianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 1 (Proprietário) é obrigatório para fianças do tipo 7 - Imóvel em garantia.")
                        ElseIf Not validacoesGerais.TestarQuantidadeDeCaracteres(Txt1Fianca, 150) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 1 (Proprietário) deve ter no máximo 150 caracateres para fianças do tipo 7 - Imóvel em garantia.")
                        End If

                        If String.IsNullOrEmpty(Txt2Fianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 2 (Matrícula) é obrigatório para fianças do tipo 7 - Imóvel em garantia.")
                        ElseIf Not validacoesGerais.TestarQuantidadeDeCaracteres(Txt2Fianca, 150) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 2 (Matrícula) deve ter no máximo 150 caracateres para fianças do tipo 7 - Imóvel em garantia.")
                        End If

                        If String.IsNullOrEmpty(Txt3Fianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 3 (Cartório) é obrigatório para fianças do tipo 7 - Imóvel em garantia.")
                        ElseIf Not validacoesGerais.TestarQuantidadeDeCaracteres(Txt3Fianca, 150) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Dados da Fiança 3 (Cartório) deve ter no máximo 150 caracateres para fianças do tipo 7 - Imóvel em garantia.")
                        End If

                        ' Type 7 requires a positive value in range. No rule on the date applies
                        ' to this type.
                        If Not validacoes.ValorMaiorQueZero(ValFianca) Then
                            resultado = False
                            _inconsistencias.Add("    - O campo Valor da Fiança é obrigatório para fianças do tipo 7 - Imóvel em garantia.")
                        Else
                            If Not validacoes.ValorMaiorQueZero(ValFianca) Then
                                resultado = False
                                _inconsistencias.Add("    - O campo Valor da Fiança informada deve ser maior que zero para fianças do tipo 7 - Imóvel em garantia.")
                            End If

                            If Not validacoesGerais.EstaNoIntervaloDeValores(ValFianca) Then
                                resultado = False
                                _inconsistencias.Add("    - O campo Valor da Fiança extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                            End If
                        End If

                    ' Any type outside 0 through 7, such as 8 or -1, gets this single message and
                    ' no field checks.
                    Case Else
                        resultado = False
                        _inconsistencias.Add("    - O tipo de fiança informado não é válido.")
                End Select

                ' True only if no check above set the result to False. In that case, the new
                ' message list is empty.
                Return resultado

            Catch ex As Exception
                Throw
            End Try

        End Function

    End Class

End Namespace
