' Gives typed access to the rows of the source named "ConfigVendasGrupoDeEmpresa" on top of
' SqlClientEntity. The constructor fixes QuerySource, and both loaders build SQL text from it and
' hand that text to MyBase.LoadFromSql. Every column property reads or writes through
' MyBase.GetField, using this class's MyFields entry together with the literal column name, then
' through the base getter or setter for its type. The s_ properties add a string view in which an
' empty string stands for database NULL. The class is MustInherit, so only a derived class can be
' created, and it inherits all of this behaviour.
Imports System.Collections.Specialized

Imports UAUADODB
Imports Talledex.UAU.DAL


Partial Public MustInherit Class _ConfigVendasGrupoDeEmpresa
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one entry per column; every property passes its entry to GetField together with the
    ''' column name, so a new column needs both an entry here and a matching property.
    ''' </summary>
    Private fields As New MyFields
    ''' <summary>
    ''' These three fields start as Nothing and nothing in this part of the class assigns them.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Sets QuerySource first, because LoadAll and LoadByPrimaryKey both build their SQL from it;
    ''' changing it here changes the table every query reads.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ConfigVendasGrupoDeEmpresa"
    End Sub

    ''' <summary>
    ''' Adds nothing to the base call, but since it is Overrides and not NotOverridable, a derived
    ''' class can override it again.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        ' No parameters are needed for an unfiltered read, so Nothing goes to LoadFromSql instead
        ' of an empty ListDictionary.
        Dim parametros As ListDictionary = Nothing
        ' QuerySource is concatenated without brackets here, unlike in LoadByPrimaryKey, so the
        ' result is "SELECT * FROM ConfigVendasGrupoDeEmpresa"; the Boolean comes straight from
        ' LoadFromSql.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The key value travels only as a parameter in the dictionary and is never concatenated into
    ''' the SQL text; the WHERE condition comes from GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodGrpEmp_cvge As String) As Boolean
        ' Keyed by Parameters.CodGrpEmp_cvge; the same dictionary is passed to
        ' CriaDeclaracaoParametros and to LoadFromSql, so both see the same single entry.
        Dim parametros As New ListDictionary
        Dim condicao As String = ""
        parametros.Add(Parameters.CodGrpEmp_cvge, CodGrpEmp_cvge)
        ' The text returned for the parameter list goes in front of the SELECT, so the final
        ' command is that text followed by the query.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' At this point condicao is still the empty string, so the statement ends in "WHERE "; the
        ' condition itself is filled in on the next line and appended in the return.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & condicao
        ' Must run before the return line, which appends condicao; if it ran later, the command
        ' would end at "WHERE " with nothing after it.
        condicao = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & condicao, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Returns the same ColumnNames object on every call for a given instance, creating it only on
    ''' the first call.
    ''' </summary>
    Public Function ColumnNamesCOM() As ConfigVendasGrupoDeEmpresaColumnNames
        ' A Static local in an instance method keeps its value between calls on that instance, so
        ' each entity object caches its own ColumnNames object rather than sharing one.
        Static lp As ConfigVendasGrupoDeEmpresaColumnNames
        ' Both the first call and any call after lp was left as Nothing create a fresh object;
        ' after that, the cached reference is returned unchanged.
        If lp Is Nothing Then
            lp = New ConfigVendasGrupoDeEmpresaColumnNames
        End If
        Return lp
    End Function

#Region "Properties"

        ''' <summary>
        ''' This key column is what LoadByPrimaryKey filters on, so a row loaded by key reports here
        ''' the same value that was passed to that method.
        ''' </summary>
        Public Overridable Property CodGrpEmp_cvge() As String
            Get
                ' GetField resolves the column from the MyFields entry plus the literal name; the
                ' literal must match the database column exactly, or the lookup targets a
                ' different column.
                Return MyBase.GetString(MyBase.GetField(fields.CodGrpEmp_cvge, "CodGrpEmp_cvge"))
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(MyBase.GetField(fields.CodGrpEmp_cvge, "CodGrpEmp_cvge"), Value)
            End Set
        End Property

        ''' <summary>
        ''' Byte columns such as this accept 0 to 255; a wider value fails when it is converted to
        ''' Byte, before SetByte is reached.
        ''' </summary>
        Public Overridable Property ReservarComProposta_cvge() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.ReservarComProposta_cvge, "ReservarComProposta_cvge"))
            End Get
            Set(ByVal Value As Byte)
                ' Writes go through SetByte rather than straight into the row, so any checking or
                ' change tracking the base class does applies to every setter here.
                MyBase.SetByte(MyBase.GetField(fields.ReservarComProposta_cvge, "ReservarComProposta_cvge"), Value)
            End Set
        End Property

        Public Overridable Property ConfirmarReservaAluguelComTaxa_cvge() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.ConfirmarReservaAluguelComTaxa_cvge, "ConfirmarReservaAluguelComTaxa_cvge"))
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.ConfirmarReservaAluguelComTaxa_cvge, "ConfirmarReservaAluguelComTaxa_cvge"), Value)
            End Set
        End Property

        Public Overridable Property UmaPropostaPorUnidade_cvge() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.UmaPropostaPorUnidade_cvge, "UmaPropostaPorUnidade_cvge"))
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.UmaPropostaPorUnidade_cvge, "UmaPropostaPorUnidade_cvge"), Value)
            End Set
        End Property

        Public Overridable Property VendaEstruturaComissao_cvge() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.VendaEstruturaComissao_cvge, "VendaEstruturaComissao_cvge"))
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.VendaEstruturaComissao_cvge, "VendaEstruturaComissao_cvge"), Value)
            End Set
        End Property

        Public Overridable Property AlterarComissaoDuranteLanc_cvge() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.AlterarComissaoDuranteLanc_cvge, "AlterarComissaoDuranteLanc_cvge"))
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.AlterarComissaoDuranteLanc_cvge, "AlterarComissaoDuranteLanc_cvge"), Value)
            End Set
        End Property

        Public Overridable Property ReceberParcialParcelaOrigem_cvge() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.ReceberParcialParcelaOrigem_cvge, "ReceberParcialParcelaOrigem_cvge"))
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.ReceberParcialParcelaOrigem_cvge, "ReceberParcialParcelaOrigem_cvge"), Value)
            End Set
        End Property

        Public Overridable Property MntParcelaEmBanco_cvge() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.MntParcelaEmBanco_cvge, "MntParcelaEmBanco_cvge"))
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.MntParcelaEmBanco_cvge, "MntParcelaEmBanco_cvge"), Value)
            End Set
        End Property

        Public Overridable Property NaoReenviarParcelasEmBanco_cvge() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.NaoReenviarParcelasEmBanco_cvge, "NaoReenviarParcelasEmBanco_cvge"))
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.NaoReenviarParcelasEmBanco_cvge, "NaoReenviarParcelasEmBanco_cvge"), Value)
            End Set
        End Property

        ''' <summary>
        ''' Short, unlike the neighbouring Byte columns, so it holds -32768 to 32767; a value such
        ''' as 300 fits here but would overflow a Byte column.
        ''' </summary>
        Public Overridable Property DiasExpiracaoBoletoProposta_cvge() As Short
            Get
                Return MyBase.GetShort(MyBase.GetField(fields.DiasExpiracaoBoletoProposta_cvge, "DiasExpiracaoBoletoProposta_cvge"))
            End Get
            Set(ByVal Value As Short)
                MyBase.SetShort(MyBase.GetField(fields.DiasExpiracaoBoletoProposta_cvge, "DiasExpiracaoBoletoProposta_cvge"), Value)
            End Set
        End Property

        Public Overridable Property NaoMostarParcelaEmBanco_cvge() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.NaoMostarParcelaEmBanco_cvge, "NaoMostarParcelaEmBanco_cvge"))
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.NaoMostarParcelaEmBanco_cvge, "NaoMostarParcelaEmBanco_cvge"), Value)
            End Set
        End Property

        Public Overridable Property EditarDescontoBoletoAvulso_cvge() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.EditarDescontoBoletoAvulso_cvge, "EditarDescontoBoletoAvulso_cvge"))
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.EditarDescontoBoletoAvulso_cvge, "EditarDescontoBoletoAvulso_cvge"), Value)
            End Set
        End Property

        Public Overridable Property BoletoSomenteComIdxLancado_cvge() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.BoletoSomenteComIdxLancado_cvge, "BoletoSomenteComIdxLancado_cvge"))
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.BoletoSomenteComIdxLancado_cvge, "BoletoSomenteComIdxLancado_cvge"), Value)
            End Set
        End Property

        Public Overridable Property ExcluirBoletoAoGerarNovo_cvge() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.ExcluirBoletoAoGerarNovo_cvge, "ExcluirBoletoAoGerarNovo_cvge"))
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.ExcluirBoletoAoGerarNovo_cvge, "ExcluirBoletoAoGerarNovo_cvge"), Value)
            End Set
        End Property

        ''' <summary>
        ''' Same Short range as DiasExpiracaoBoletoProposta_cvge; the two values are stored in
        ''' separate columns and are read and written independently.
        ''' </summary>
        Public Overridable Property DiasExpiracaoBoletoVenda_cvge() As Short
            Get
                Return MyBase.GetShort(MyBase.GetField(fields.DiasExpiracaoBoletoVenda_cvge, "DiasExpiracaoBoletoVenda_cvge"))
            End Get
            Set(ByVal Value As Short)
                MyBase.SetShort(MyBase.GetField(fields.DiasExpiracaoBoletoVenda_cvge, "DiasExpiracaoBoletoVenda_cvge"), Value)
            End Set
        End Property

        ''' <summary>
        ''' Stored as Double through GetDouble and SetDouble, so the value carries binary
        ''' floating-point rounding; for example, 0.1 is not held exactly.
        ''' </summary>
        Public Overridable Property TaxaDeBoleto_cvge() As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.TaxaDeBoleto_cvge, "TaxaDeBoleto_cvge"))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.TaxaDeBoleto_cvge, "TaxaDeBoleto_cvge"), Value)
            End Set
        End Property

        Public Overridable Property MesAposCorrecaoResiduo_cvge() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.MesAposCorrecaoResiduo_cvge, "MesAposCorrecaoResiduo_cvge"))
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.MesAposCorrecaoResiduo_cvge, "MesAposCorrecaoResiduo_cvge"), Value)
            End Set
        End Property

        ''' <summary>
        ''' Integer range, -2147483648 to 2147483647, which is wider than the Byte and Short columns
        ''' around it.
        ''' </summary>
        Public Overridable Property StatusPersonCancelaVenda_cvge() As Integer
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.StatusPersonCancelaVenda_cvge, "StatusPersonCancelaVenda_cvge"))
            End Get
            Set(ByVal Value As Integer)
                MyBase.SetInteger(MyBase.GetField(fields.StatusPersonCancelaVenda_cvge, "StatusPersonCancelaVenda_cvge"), Value)
            End Set
        End Property

        Public Overridable Property OcultarPrecoExtrato_cvge() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.OcultarPrecoExtrato_cvge, "OcultarPrecoExtrato_cvge"))
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.OcultarPrecoExtrato_cvge, "OcultarPrecoExtrato_cvge"), Value)
            End Set
        End Property

        Public Overridable Property OcultarTotalExtrato_cvge() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.OcultarTotalExtrato_cvge, "OcultarTotalExtrato_cvge"))
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.OcultarTotalExtrato_cvge, "OcultarTotalExtrato_cvge"), Value)
            End Set
        End Property

        Public Overridable Property OcultarContratoExtrato_cvge() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.OcultarContratoExtrato_cvge, "OcultarContratoExtrato_cvge"))
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.OcultarContratoExtrato_cvge, "OcultarContratoExtrato_cvge"), Value)
            End Set
        End Property

        ''' <summary>
        ''' String column; any text passes through SetString, and any length or format rule is left
        ''' to the base class or the database.
        ''' </summary>
        Public Overridable Property FreqPadraoVendaRapida_cvge() As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.FreqPadraoVendaRapida_cvge, "FreqPadraoVendaRapida_cvge"))
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(MyBase.GetField(fields.FreqPadraoVendaRapida_cvge, "FreqPadraoVendaRapida_cvge"), Value)
            End Set
        End Property

        Public Overridable Property MesesAlterarRespTributos_cvge() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.MesesAlterarRespTributos_cvge, "MesesAlterarRespTributos_cvge"))
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.MesesAlterarRespTributos_cvge, "MesesAlterarRespTributos_cvge"), Value)
            End Set
        End Property

        ''' <summary>
        ''' Byte like the flag columns, so it is limited to 0 to 255 regardless of what the value
        ''' means.
        ''' </summary>
        Public Overridable Property AlcadaAprovRenegociacao_cvge() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.AlcadaAprovRenegociacao_cvge, "AlcadaAprovRenegociacao_cvge"))
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.AlcadaAprovRenegociacao_cvge, "AlcadaAprovRenegociacao_cvge"), Value)
            End Set
        End Property

        Public Overridable Property NumeroParcelaManutencao_cvge() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.NumeroParcelaManutencao_cvge, "NumeroParcelaManutencao_cvge"))
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.NumeroParcelaManutencao_cvge, "NumeroParcelaManutencao_cvge"), Value)
            End Set
        End Property

        Public Overridable Property NaoUtilizarAprovacaoMntVendas_cvge() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.NaoUtilizarAprovacaoMntVendas_cvge, "NaoUtilizarAprovacaoMntVendas_cvge"))
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.NaoUtilizarAprovacaoMntVendas_cvge, "NaoUtilizarAprovacaoMntVendas_cvge"), Value)
            End Set
        End Property

        Public Overridable Property PermitirBoletoRenegociadoWeb_cvge() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.PermitirBoletoRenegociadoWeb_cvge, "PermitirBoletoRenegociadoWeb_cvge"))
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.PermitirBoletoRenegociadoWeb_cvge, "PermitirBoletoRenegociadoWeb_cvge"), Value)
            End Set
        End Property

        Public Overridable Property DescMoraAlteracaoVencBol_cvge() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.DescMoraAlteracaoVencBol_cvge, "DescMoraAlteracaoVencBol_cvge"))
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.DescMoraAlteracaoVencBol_cvge, "DescMoraAlteracaoVencBol_cvge"), Value)
            End Set
        End Property

        ''' <summary>
        ''' PorcentDescMulta_cvge and PorcentDescJuros_cvge are separate Double columns; setting one
        ''' leaves the other untouched.
        ''' </summary>
        Public Overridable Property PorcentDescMulta_cvge() As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.PorcentDescMulta_cvge, "PorcentDescMulta_cvge"))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.PorcentDescMulta_cvge, "PorcentDescMulta_cvge"), Value)
            End Set
        End Property

        Public Overridable Property PorcentDescJuros_cvge() As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.PorcentDescJuros_cvge, "PorcentDescJuros_cvge"))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.PorcentDescJuros_cvge, "PorcentDescJuros_cvge"), Value)
            End Set
        End Property

        ''' <summary>
        ''' Short, so it can hold negative values; nothing in this accessor enforces a lower limit
        ''' of zero.
        ''' </summary>
        Public Overridable Property DiasParaDescAposVencimento_cvge() As Short
            Get
                Return MyBase.GetShort(MyBase.GetField(fields.DiasParaDescAposVencimento_cvge, "DiasParaDescAposVencimento_cvge"))
            End Get
            Set(ByVal Value As Short)
                MyBase.SetShort(MyBase.GetField(fields.DiasParaDescAposVencimento_cvge, "DiasParaDescAposVencimento_cvge"), Value)
            End Set
        End Property

        Public Overridable Property DiasCarenciaDescBoletoAvulso_cvge() As Short
            Get
                Return MyBase.GetShort(MyBase.GetField(fields.DiasCarenciaDescBoletoAvulso_cvge, "DiasCarenciaDescBoletoAvulso_cvge"))
            End Get
            Set(ByVal Value As Short)
                MyBase.SetShort(MyBase.GetField(fields.DiasCarenciaDescBoletoAvulso_cvge, "DiasCarenciaDescBoletoAvulso_cvge"), Value)
            End Set
        End Property

        Public Overridable Property ControlarDiasCarenciaDesconto_cvge() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.ControlarDiasCarenciaDesconto_cvge, "ControlarDiasCarenciaDesconto_cvge"))
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.ControlarDiasCarenciaDesconto_cvge, "ControlarDiasCarenciaDesconto_cvge"), Value)
            End Set
        End Property

        ''' <summary>
        ''' The last typed property here; the s_ region below gives a string form of only the
        ''' columns it lists.
        ''' </summary>
        Public Overridable Property NumCampanhaDesconto_cvge() As Integer
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.NumCampanhaDesconto_cvge, "NumCampanhaDesconto_cvge"))
            End Get
            Set(ByVal Value As Integer)
                MyBase.SetInteger(MyBase.GetField(fields.NumCampanhaDesconto_cvge, "NumCampanhaDesconto_cvge"), Value)
            End Set
        End Property

#End Region

#Region "String Properties"

        ''' <summary>
        ''' Reads NULL as String.Empty and writes String.Empty as NULL, so for this property an
        ''' empty code and a missing code cannot be told apart.
        ''' </summary>
        Public Overridable Property s_CodGrpEmp_cvge As String
            Get
                ' Checks for NULL before GetStringAsString, so the typed getter is only reached
                ' when the column holds a value.
                If MyBase.IsColumnNull("CodGrpEmp_cvge") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.CodGrpEmp_cvge, "CodGrpEmp_cvge"))
                End If
            End Get
            Set(ByVal Value As String)
                ' In VB, = between strings treats Nothing as equal to String.Empty, so assigning
                ' Nothing also sets the column to NULL.
                If String.Empty = Value Then
                    MyBase.SetColumnNull("CodGrpEmp_cvge")
                Else
                    ' Assigns through Me.CodGrpEmp_cvge rather than SetString, so an override of
                    ' the typed property in a derived class also runs for string writes.
                    Me.CodGrpEmp_cvge = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Gives the Byte column a text form: a NULL column reads as "", and a stored 1 reads as
        ''' whatever GetByteAsString produces for 1.
        ''' </summary>
        Public Overridable Property s_ReservarComProposta_cvge As String
            Get
                If MyBase.IsColumnNull("ReservarComProposta_cvge") Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.ReservarComProposta_cvge, "ReservarComProposta_cvge"))
                End If
            End Get
            Set(ByVal Value As String)
                ' An empty string clears the column; for example, s_ReservarComProposta_cvge = ""
                ' sets it to NULL, and reading it back then returns "".
                If String.Empty = Value Then
                    MyBase.SetColumnNull("ReservarComProposta_cvge")
                Else
                    ' Any text that is not empty goes through SetByteAsString, then through the
                    ' typed property, so the 0 to 255 limit on the Byte column still applies.
                    Me.ReservarComProposta_cvge = MyBase.SetByteAsString(Value)
                End If
            End Set
        End Property

#End Region

End Class
