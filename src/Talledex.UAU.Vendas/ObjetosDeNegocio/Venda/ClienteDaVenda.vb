' Holds one customer linked to a sale and moves it between XML, the two customer tables of a sale
' and generated SQL text. Consultar reads the VendaClientes record first and falls back to
' VendaRecClientes, and either record reaches the properties through the matching Carregar
' overload. EstaValido rebuilds Inconsistencias from the current property values. RetornaInsert
' then emits INSERT text for one or both tables, and Excluir deletes the keyed row from one or
' both. The insert and delete paths read CodigoCliente, so it must be set before they run.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Vendas.Validacoes
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization

Namespace ObjetosDeNegocio.Venda
    Public Class ClienteDaVenda
        Implements IDisposable

#Region "Membros"
        ''' <summary>
        ''' Becomes True only on a Dispose(True) call, so any later Dispose call does nothing.
        ''' </summary>
        Private disposed As Boolean = False
        ''' <summary>
        ''' Starts empty, but EstaValido assigns a new list on every run, so a reference taken
        ''' earlier from Inconsistencias keeps the old messages.
        ''' </summary>
        Private _inconsistencias As List(Of String) = New List(Of String)
#End Region

#Region "Destrutor"
        Public Sub Dispose() Implements IDisposable.Dispose
            [Dispose](True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' Clearing the message list is the only cleanup; with disposing False nothing happens and
        ''' the flag stays False.
        ''' </summary>
        Protected Overridable Sub [Dispose](disposing As Boolean)
            If Not Me.disposed Then
                If disposing Then
                    If _inconsistencias IsNot Nothing Then
                        _inconsistencias.Clear()
                    End If
                    disposed = True
                End If
            End If
        End Sub
#End Region

#Region "Propriedades"
        ''' <summary>
        ''' Returns the live list, which holds meaningful content only after EstaValido has run.
        ''' </summary>
        Public ReadOnly Property Inconsistencias() As List(Of String)
            Get
                Return _inconsistencias
            End Get
        End Property

        ''' <summary>
        ''' Unqualified form makes XmlSerializer write each element without a namespace prefix.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Property CodigoCliente As Integer?
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Property CpfCnpjDoCliente As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Property EmitirBoleto As EnumeradoresVenda.SimNao

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Property PercentualDoTitular As Decimal

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Property TipoDeCliente As Short

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Property Principal As Short

        ''' <summary>
        ''' XmlSerializer's Specified convention omits the CpfCnpjDoCliente element whenever this is
        ''' False, so a null or empty value is left out of the XML.
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property CpfCnpjDoClienteSpecified() As Boolean
            Get
                Return Not String.IsNullOrEmpty(CpfCnpjDoCliente)
            End Get
        End Property
        ''' <summary>
        ''' Always False, so XmlSerializer never writes the message list into the XML.
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property InconsistenciasSpecified() As Boolean
            Get
                Return False
            End Get
        End Property
#End Region

#Region "Métodos públicos"
        ''' <summary>
        ''' Joins the two table inserts into one text, with VendaClientes first; each statement ends
        ''' in ");". If both flags are False, the builder comes back empty. Executing the text is
        ''' left to the caller.
        ''' </summary>
        Public Function RetornaInsert(Empresa As Short, Obra As String, NumeroVenda As Integer,
                                      gravarEmClientesReceber As Boolean, gravarEmClientesRecebidos As Boolean) As StringBuilder

            Dim sb As New StringBuilder
            Try
                If gravarEmClientesReceber Then
                    sb.Append(RetornaInsertAReceber(Empresa, Obra, NumeroVenda))
                End If

                If gravarEmClientesRecebidos Then
                    sb.Append(RetornaInsertRecebido(Empresa, Obra, NumeroVenda))
                End If

                Return sb
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The row is deleted only if the lookup by (customer, company, obra, sale number) finds
        ''' it, so a missing row is skipped without error.
        ''' </summary>
        Private Sub ExcluirClienteReceber(empresa As Short, obra As String, numeroVenda As Integer)
            Dim daoContasReceber As New VendaClientes
            Dim infoContaReceber As New VendaClientesInfo

            If daoContasReceber.LoadByPrimaryKey(CodigoCliente.Value, empresa, numeroVenda, obra) Then
                infoContaReceber = daoContasReceber.GetInfoData
                daoContasReceber.Delete(infoContaReceber)
            End If
        End Sub

        Private Sub ExcluirClienteRecebido(empresa As Short, obra As String, numeroVenda As Integer)
            Dim daoVendaReceber As New VendaRecClientes
            Dim infoVendaReceber As New VendaRecClientesInfo

            If daoVendaReceber.LoadByPrimaryKey(CodigoCliente.Value, empresa, numeroVenda, obra) Then
                infoVendaReceber = daoVendaReceber.GetInfoData
                daoVendaReceber.Delete(infoVendaReceber)
            End If
        End Sub

        ''' <summary>
        ''' The two flags act independently, and the VendaClientes delete runs first; if it throws,
        ''' the VendaRecClientes delete is not attempted.
        ''' </summary>
        Public Sub Excluir(empresa As Short, obra As String, numeroVenda As Integer, excluirDeClientesReceber As Boolean, excluirDeClientesRecebidos As Boolean)
            Try
                If excluirDeClientesReceber Then
                    ExcluirClienteReceber(empresa, obra, numeroVenda)
                End If

                If excluirDeClientesRecebidos Then
                    ExcluirClienteRecebido(empresa, obra, numeroVenda)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Looks up by the codigoDoCliente argument, not by CodigoCliente. When neither table has
        ''' the key, no property changes.
        ''' </summary>
        Public Sub Consultar(empresa As Short, obra As String, numeroDaVenda As Integer, codigoDoCliente As Integer)

            Dim daoClientesAReceber As New VendaClientes
            Dim daoClientesRecebidos As New VendaRecClientes

            Try
                If daoClientesAReceber.LoadByPrimaryKey(codigoDoCliente, empresa, numeroDaVenda, obra) Then
                    Carregar(daoClientesAReceber.GetInfoData)
                Else
                    If daoClientesRecebidos.LoadByPrimaryKey(codigoDoCliente, empresa, numeroDaVenda, obra) Then
                        Carregar(daoClientesRecebidos.GetInfoData)
                    End If
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' A Nothing record leaves the object unchanged. CpfCnpjDoCliente and Principal are never
        ''' assigned here and keep their previous values.
        ''' </summary>
        Public Sub Carregar(dadosDoCliente As VendaClientesInfo)

            Try
                If dadosDoCliente IsNot Nothing Then
                    Me.CodigoCliente = dadosDoCliente.Cliente_CVen

                    ' Only a True column value maps to Sim; any other value gives Nao.
                    If dadosDoCliente.EmiteBoleto_CVen = True Then
                        Me.EmitirBoleto = EnumeradoresVenda.SimNao.Sim
                    Else
                        Me.EmitirBoleto = EnumeradoresVenda.SimNao.Nao
                    End If

                    ' A null column becomes 0, and the insert builders write 0 back as NULL, so a
                    ' load followed by an insert keeps the column null.
                    If dadosDoCliente.IsColumnNull(dadosDoCliente.ColumnNames.PorcTitular_Cven) Then
                        Me.PercentualDoTitular = 0
                    Else
                        Me.PercentualDoTitular = dadosDoCliente.PorcTitular_Cven
                    End If

                    Me.TipoDeCliente = dadosDoCliente.Tipo_Cven
                End If
            Catch ex As Exception
                Throw
            End Try

        End Sub
        ''' <summary>
        ''' Same mapping as the VendaClientesInfo overload, reading the _Vrc columns instead.
        ''' </summary>
        Public Sub Carregar(dadosDoCliente As VendaRecClientesInfo)

            Try
                If dadosDoCliente IsNot Nothing Then
                    Me.CodigoCliente = dadosDoCliente.Cliente_Vrc

                    If dadosDoCliente.EmiteBoleto_Vrc = True Then
                        Me.EmitirBoleto = EnumeradoresVenda.SimNao.Sim
                    Else
                        Me.EmitirBoleto = EnumeradoresVenda.SimNao.Nao
                    End If

                    If dadosDoCliente.IsColumnNull(dadosDoCliente.ColumnNames.PorcTitular_Vrc) Then
                        Me.PercentualDoTitular = 0
                    Else
                        Me.PercentualDoTitular = dadosDoCliente.PorcTitular_Vrc
                    End If

                    Me.TipoDeCliente = dadosDoCliente.Tipo_Vrc
                End If
            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Runs every check without stopping at the first failure, so one call can add several
        ''' messages, and returns False if any check failed.
        ''' </summary>
        Public Function EstaValido(tipoDeVenda As EnumeradoresVenda.TipoDeVenda) As Boolean

            Dim retorno As Boolean = True
            Dim validacoes As New ValidacoesDaVenda
            Dim validacoesGerais As New Talledex.UAU.Vendas.Validacoes.ValidacoesGerais
            Dim descricaoTitular As String = "Titular"
            Dim descricaoNaoTitular As String = "Não titular"
            Dim descricaoFiador As String = "Avalista"
            Try

                _inconsistencias = New List(Of String)

                ' Venda and Revenda keep the default labels through their empty Case bodies; every
                ' other sale type switches to the rental wording. The labels only change the
                ' message text.
                Select Case tipoDeVenda
                    Case EnumeradoresVenda.TipoDeVenda.Venda
                    Case EnumeradoresVenda.TipoDeVenda.Revenda
                    Case Else
                        descricaoTitular = "Locatário"
                        descricaoNaoTitular = "Não locatário solidário"
                        descricaoFiador = "Fiador para o cliente"
                End Select

                ' The registry lookup runs only when a code is present, so a missing code produces
                ' exactly one message.
                If IsNothing(Me.CodigoCliente) Then
                    retorno = False
                    _inconsistencias.Add("    - O código do cliente não foi informado.")
                Else
                    If Not validacoesGerais.ClienteExiste(Me.CodigoCliente.Value) Then
                        retorno = False
                        _inconsistencias.Add("    - O código informado não está cadastrado no sistema.")
                    End If
                End If

                If Not validacoes.TipoDeClienteEstaValido(Me.TipoDeCliente) Then
                    retorno = False
                    ' Shows the numeric value received, next to the three accepted codes 0, 1 and
                    ' 2 with their labels.
                    _inconsistencias.Add("    - O tipo de cliente [" & CType(Me.TipoDeCliente, String) & "] informado é inválido. O tipo deve ser: 0 - " & descricaoTitular & ", 1 - " & descricaoNaoTitular & ", 2 - " & descricaoFiador & ".")
                End If

                ' A titular's percentage must pass the range check, whose message states 0,01% to
                ' 100%. Any other type must not carry a positive percentage, so type 1 with
                ' PercentualDoTitular 50 adds the "não é titular" message.
                If Me.TipoDeCliente = Enumeradores.EnumeradoresVenda.TipoDeCliente.Titular Then
                    If Not validacoes.PercentualDoTitularDaVendaEstaValido(Me.PercentualDoTitular) Then
                        retorno = False
                        _inconsistencias.Add("    - O percentual da venda definido o titular deve ser no mínimo 0,01% e no máximo 100%.")
                    End If
                Else
                    If validacoes.ValorMaiorQueZero(Me.PercentualDoTitular) Then
                        retorno = False
                        _inconsistencias.Add("    - O cliente não é titular, portanto não é possível definir porcentagem de venda para o mesmo.")
                    End If
                End If

                Return retorno

            Catch ex As Exception
                Throw
            End Try
        End Function
#End Region

#Region "Métodos privados"
        ''' <summary>
        ''' Writes values as literals rather than parameters. Doubling single quotes keeps Obra
        ''' inside its string literal, so A'B becomes 'A''B'. CodigoCliente is formatted as is, so
        ''' it is expected to pass EstaValido first.
        ''' </summary>
        Private Function RetornaInsertAReceber(Empresa As Short, Obra As String, NumeroVenda As Integer) As StringBuilder
            Dim sb As New StringBuilder
            Try
                sb.AppendLine("INSERT INTO VendaClientes ")
                sb.AppendLine("  ( Empresa_cven, ")
                sb.AppendLine("    Obra_CVen, ")
                sb.AppendLine("    Num_CVen, ")
                sb.AppendLine("    Cliente_CVen, ")
                sb.AppendLine("    Tipo_Cven, ")
                sb.AppendLine("    PorcTitular_Cven, ")
                sb.AppendLine("    EmiteBoleto_CVen ")
                sb.AppendLine("  )  ")
                sb.AppendLine("  VALUES( ")
                sb.AppendFormat("   {0}  ", Empresa)                                '--Empresa_cven
                sb.AppendFormat(", '{0}' ", Replace(Obra, "'", "''"))               '--Obra_CVen
                sb.AppendFormat(",  {0}  ", NumeroVenda)                            '--Num_CVen
                sb.AppendFormat(",  {0}  ", CodigoCliente)                          '--Cliente_CVen
                sb.AppendFormat(",  {0}  ", CType(TipoDeCliente, String))           '--Tipo_Cven
                ' A zero percentage is stored as NULL, which mirrors how Carregar turns NULL into
                ' 0.
                If Me.PercentualDoTitular = 0 Then
                    sb.AppendLine(", NULL")                                           '--PorcTitular_Cven
                Else
                    ' Decimal.ToString follows the current culture, so a comma decimal separator
                    ' is swapped for a dot to form a SQL number, turning 33,33 into 33.33.
                    sb.AppendFormat(",   {0} ", PercentualDoTitular.ToString.Replace(",", "."))  '--PorcTitular_Cven
                End If
                ' A Visual Basic CType of an enum to String yields its underlying number, not its
                ' name.
                sb.AppendFormat(",   {0} ", CType(EmitirBoleto, String) & "")                '--EmiteBoleto_CVen
                sb.AppendLine("  ); ")
                Return sb
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Produces the same statement shape as RetornaInsertAReceber against VendaRecClientes and
        ''' its _vrc columns, with the same quoting and NULL rules.
        ''' </summary>
        Private Function RetornaInsertRecebido(Empresa As Short, Obra As String, NumeroVenda As Integer) As StringBuilder
            Dim sb As New StringBuilder
            Try
                sb.AppendLine("INSERT INTO VendaRecClientes ")
                sb.AppendLine("  ( Empresa_vrc, ")
                sb.AppendLine("    Obra_vrc, ")
                sb.AppendLine("    Num_vrc, ")
                sb.AppendLine("    Cliente_vrc, ")
                sb.AppendLine("    Tipo_vrc, ")
                sb.AppendLine("    PorcTitular_vrc, ")
                sb.AppendLine("    EmiteBoleto_vrc ")
                sb.AppendLine("  )  ")
                sb.AppendLine("  VALUES( ")
                sb.AppendFormat("   {0} ", Empresa)                          '--Empresa_vrc
                sb.AppendFormat(",   '{0}' ", Replace(Obra, "'", "''"))      '--Obra_vrc
                sb.AppendFormat(",   {0} ", NumeroVenda)                     '--Num_vrc
                sb.AppendFormat(",   {0} ", CodigoCliente)                   '--Cliente_vrc
                sb.AppendFormat(",   {0} ", CType(TipoDeCliente, String))   '--Tipo_vrc
                If Me.PercentualDoTitular = 0 Then
                    sb.AppendLine(", null") '--PorcTitular_vrc
                Else
                    sb.AppendFormat(",   {0} ", PercentualDoTitular.ToString.Replace(",", "."))  '--PorcTitular_vrc
                End If
                sb.AppendFormat(",   {0} ", CType(EmitirBoleto, String) & "")       '--EmiteBoleto_vrc
                sb.AppendLine("  );")
                Return sb
            Catch ex As Exception
                Throw
            End Try
        End Function
#End Region

    End Class
End Namespace
