' Describes the columns of the _SecuritizacaoContrato entity in four parallel forms. Parameters
' builds a new ADODB parameter on every read, ColumnNames holds each column name as a compile-time
' string, SecuritizacaoContratoColumnNames hands those strings to COM callers through instance
' properties, and MyFields keeps an ADODB Field slot per column for code inside the entity.
' Nothing here runs a query, and the four forms share no state. They are tied only by matching
' identifiers and literal strings, so adding or renaming a column means editing each list by hand.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _SecuritizacaoContrato
    Inherits Talledex.UAU.DAL.SqlClientEntity

    Partial Public Class Parameters
        ''' <summary>
        ''' Nothing is cached: every read calls CriaADODBAParameter again. Hold the result in a
        ''' variable before setting its value, rather than reading the property a second time. Each
        ''' parameter name is the ColumnNames value with a leading @, and the two must be changed
        ''' together.
        ''' </summary>
        Public Shared ReadOnly Property Amortizacao_sec() As UAUADODB.Parameter
            Get
                ' Fixed-width types such as TinyInt, SmallInt and DateTime pass size 0; only the
                ' VarChar parameters give a length. SQL Server TinyInt holds 0 to 255 only, so
                ' larger or negative values are rejected.
                Return UAUADODBUtil.CriaADODBAParameter("@Amortizacao_sec", SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' Both DateTime parameters, this one and DataInicioCorrecao_sec, are built the same way
        ''' except for the name. The factory receives only a name, a type and a size, so the caller
        ''' must set the date value on the returned object afterwards.
        ''' </summary>
        Public Shared ReadOnly Property DataInicioJuros_sec() As UAUADODB.Parameter
            Get
                ' SqlDbType.DateTime maps to SQL Server datetime, whose range starts far later
                ' than DateTime.MinValue, so an unset .NET date cannot be sent as is.
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicioJuros_sec", SqlDbType.DateTime, 0)
            End Get
        End Property
        ''' <summary>
        ''' The size argument is the only place in this class that records a column's width. If the
        ''' column is widened in the database, raising this number is what lets longer values fit
        ''' the parameter.
        ''' </summary>
        Public Shared ReadOnly Property Agencia_sec() As UAUADODB.Parameter
            Get
                ' The length passed is the parameter's declared size. Agencia_sec takes 10
                ' characters and Conta_sec below takes 20.
                Return UAUADODBUtil.CriaADODBAParameter("@Agencia_sec", SqlDbType.VarChar, 10)
            End Get
        End Property
        ''' <summary>
        ''' Conta_sec is the only 20-character parameter. Agencia_sec and ItemProc_sec share the
        ''' width of 10.
        ''' </summary>
        Public Shared ReadOnly Property Conta_sec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Conta_sec", SqlDbType.VarChar, 20)
            End Get
        End Property
        ''' <summary>
        ''' SqlDbType.TinyInt corresponds to the .NET Byte type. TipoJuros_sec is one of three
        ''' TinyInt parameters here, with Amortizacao_sec and TipoFluxoPagamento_sec.
        ''' </summary>
        Public Shared ReadOnly Property TipoJuros_sec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoJuros_sec", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataInicioCorrecao_sec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicioCorrecao_sec", SqlDbType.DateTime, 0)
            End Get
        End Property
        ''' <summary>
        ''' Moving this parameter to a SqlDbType would mean switching to the three-argument overload
        ''' that the other properties use, and dropping the trailing Short argument.
        ''' </summary>
        Public Shared ReadOnly Property TxJurosAtraso_sec() As UAUADODB.Parameter
            Get
                ' Unlike every other parameter here, the two rate parameters pass an ADODB
                ' DataTypeEnum value rather than SqlDbType, plus a fourth Short argument, 15S.
                ' This selects a different CriaADODBAParameter overload. TxMulta_sec below is
                ' declared the same way.
                Return UAUADODBUtil.CriaADODBAParameter("@TxJurosAtraso_sec", UAUADODB.DataTypeEnum.adDouble, 18, 15S)
            End Get
        End Property
        ''' <summary>
        ''' The arguments match TxJurosAtraso_sec exactly, so both rates are sent with the same
        ''' ADODB type and the same 18 and 15S values. Changing only one of them would make the two
        ''' rates be declared differently.
        ''' </summary>
        Public Shared ReadOnly Property TxMulta_sec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TxMulta_sec", UAUADODB.DataTypeEnum.adDouble, 18, 15S)
            End Get
        End Property
        ''' <summary>
        ''' This is the third TinyInt parameter, so the same limit of 0 to 255 applies to whatever
        ''' value the caller sets.
        ''' </summary>
        Public Shared ReadOnly Property TipoFluxoPagamento_sec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoFluxoPagamento_sec", SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' ItemProc_sec has the same width, 10, as Agencia_sec, but the two sizes are separate
        ''' literals and do not change together.
        ''' </summary>
        Public Shared ReadOnly Property ItemProc_sec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ItemProc_sec", SqlDbType.VarChar, 10)
            End Get
        End Property
        ''' <summary>
        ''' CapPgto_sec and CapContrato_sec are both sized 30. They are declared independently, so
        ''' each must be adjusted on its own.
        ''' </summary>
        Public Shared ReadOnly Property CapPgto_sec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapPgto_sec", SqlDbType.VarChar, 30)
            End Get
        End Property
        ''' <summary>
        ''' CodigoCmf_sec and ObraProc_sec are the narrowest parameters, at 5 characters each.
        ''' </summary>
        Public Shared ReadOnly Property CodigoCmf_sec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoCmf_sec", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property CapContrato_sec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapContrato_sec", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property HistLancFluxoPGTO_sec() As UAUADODB.Parameter
            Get
                ' The two history parameters are the widest here, at 500 characters. The other
                ' VarChar lengths run from 5 (CodigoCmf_sec, ObraProc_sec) to 30 (CapPgto_sec,
                ' CapContrato_sec).
                Return UAUADODBUtil.CriaADODBAParameter("@HistLancFluxoPGTO_sec", SqlDbType.VarChar, 500)
            End Get
        End Property
        ''' <summary>
        ''' The size of 500 matches HistLancFluxoPGTO_sec, but like every size here it is a separate
        ''' literal.
        ''' </summary>
        Public Shared ReadOnly Property HistLancContrato_sec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@HistLancContrato_sec", SqlDbType.VarChar, 500)
            End Get
        End Property
        Public Shared ReadOnly Property ObraProc_sec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraProc_sec", SqlDbType.VarChar, 5)
            End Get
        End Property
        ''' <summary>
        ''' The three Carencia parameters use SmallInt, which covers -32768 to 32767, wider than the
        ''' TinyInt used for Amortizacao_sec, TipoJuros_sec and TipoFluxoPagamento_sec.
        ''' </summary>
        Public Shared ReadOnly Property CarenciaPrincipal_sec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CarenciaPrincipal_sec", SqlDbType.SmallInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' CarenciaJuros_sec and CarenciaCorrecao_sec below repeat the SmallInt declaration of
        ''' CarenciaPrincipal_sec and differ only in the name string.
        ''' </summary>
        Public Shared ReadOnly Property CarenciaJuros_sec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CarenciaJuros_sec", SqlDbType.SmallInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' This is the last parameter. Parameters covers the columns from Amortizacao_sec to
        ''' CarenciaCorrecao_sec, in the same order as they appear in ColumnNames.
        ''' </summary>
        Public Shared ReadOnly Property CarenciaCorrecao_sec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CarenciaCorrecao_sec", SqlDbType.SmallInt, 0)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' ComClass exposes these instance properties to COM callers, which cannot reach the Const
    ''' members of ColumnNames because that class is marked ComVisible(False). Each getter only
    ''' returns the matching constant. A column added to ColumnNames is invisible to COM until a
    ''' matching property is added here.
    ''' </summary>
    <ComClass()> Public Class SecuritizacaoContratoColumnNames
        ''' <summary>
        ''' Each property name equals the constant it returns. A COM caller reading Num_sec
        ''' therefore gets the same string that .NET code gets from ColumnNames.Num_sec.
        ''' </summary>
        Public ReadOnly Property Num_sec As String
            Get
                ' Returning the constant, rather than repeating the literal, keeps the COM-visible
                ' value tied to ColumnNames. Changing a constant changes this result once the
                ' assembly is rebuilt.
                Return ColumnNames.Num_sec
            End Get
        End Property
        Public ReadOnly Property Anexos_sec As String
            Get
                Return ColumnNames.Anexos_sec
            End Get
        End Property
        Public ReadOnly Property Identificador_sec As String
            Get
                Return ColumnNames.Identificador_sec
            End Get
        End Property
        Public ReadOnly Property Descricao_sec As String
            Get
                Return ColumnNames.Descricao_sec
            End Get
        End Property
        Public ReadOnly Property Empresa_sec As String
            Get
                Return ColumnNames.Empresa_sec
            End Get
        End Property
        Public ReadOnly Property DataEmissao_sec As String
            Get
                Return ColumnNames.DataEmissao_sec
            End Get
        End Property
        Public ReadOnly Property QtdePapeis_sec As String
            Get
                Return ColumnNames.QtdePapeis_sec
            End Get
        End Property
        Public ReadOnly Property ValorPreco_sec As String
            Get
                Return ColumnNames.ValorPreco_sec
            End Get
        End Property
        Public ReadOnly Property QtdeParcela_sec As String
            Get
                Return ColumnNames.QtdeParcela_sec
            End Get
        End Property
        Public ReadOnly Property TxJuros_sec As String
            Get
                Return ColumnNames.TxJuros_sec
            End Get
        End Property
        Public ReadOnly Property Retroacao_sec As String
            Get
                Return ColumnNames.Retroacao_sec
            End Get
        End Property
        Public ReadOnly Property DataPrimeiraParcela_sec As String
            Get
                Return ColumnNames.DataPrimeiraParcela_sec
            End Get
        End Property
        Public ReadOnly Property ValorTarifaAnalise_sec As String
            Get
                Return ColumnNames.ValorTarifaAnalise_sec
            End Get
        End Property
        Public ReadOnly Property TxAdicional_sec As String
            Get
                Return ColumnNames.TxAdicional_sec
            End Get
        End Property
        Public ReadOnly Property TipoVenc_sec As String
            Get
                Return ColumnNames.TipoVenc_sec
            End Get
        End Property
        Public ReadOnly Property Reajuste_sec As String
            Get
                Return ColumnNames.Reajuste_sec
            End Get
        End Property
        Public ReadOnly Property Securitizadora_sec As String
            Get
                Return ColumnNames.Securitizadora_sec
            End Get
        End Property
        Public ReadOnly Property EmissorHipotecario_sec As String
            Get
                Return ColumnNames.EmissorHipotecario_sec
            End Get
        End Property
        Public ReadOnly Property Banco_sec As String
            Get
                Return ColumnNames.Banco_sec
            End Get
        End Property
        Public ReadOnly Property UsrCad_sec As String
            Get
                Return ColumnNames.UsrCad_sec
            End Get
        End Property
        Public ReadOnly Property DataCad_sec As String
            Get
                Return ColumnNames.DataCad_sec
            End Get
        End Property
        ''' <summary>
        ''' From here to the end of the class, the properties name the columns that also have
        ''' parameter factories in Parameters. Each of those parameter names is "@" followed by the
        ''' string returned here.
        ''' </summary>
        Public ReadOnly Property Amortizacao_sec As String
            Get
                Return ColumnNames.Amortizacao_sec
            End Get
        End Property
        Public ReadOnly Property DataInicioJuros_sec As String
            Get
                Return ColumnNames.DataInicioJuros_sec
            End Get
        End Property
        Public ReadOnly Property Agencia_sec As String
            Get
                Return ColumnNames.Agencia_sec
            End Get
        End Property
        Public ReadOnly Property Conta_sec As String
            Get
                Return ColumnNames.Conta_sec
            End Get
        End Property
        Public ReadOnly Property TipoJuros_sec As String
            Get
                Return ColumnNames.TipoJuros_sec
            End Get
        End Property
        Public ReadOnly Property DataInicioCorrecao_sec As String
            Get
                Return ColumnNames.DataInicioCorrecao_sec
            End Get
        End Property
        Public ReadOnly Property TxJurosAtraso_sec As String
            Get
                Return ColumnNames.TxJurosAtraso_sec
            End Get
        End Property
        Public ReadOnly Property TxMulta_sec As String
            Get
                Return ColumnNames.TxMulta_sec
            End Get
        End Property
        Public ReadOnly Property TipoFluxoPagamento_sec As String
            Get
                Return ColumnNames.TipoFluxoPagamento_sec
            End Get
        End Property
        Public ReadOnly Property ItemProc_sec As String
            Get
                Return ColumnNames.ItemProc_sec
            End Get
        End Property
        Public ReadOnly Property CapPgto_sec As String
            Get
                Return ColumnNames.CapPgto_sec
            End Get
        End Property
        Public ReadOnly Property CodigoCmf_sec As String
            Get
                Return ColumnNames.CodigoCmf_sec
            End Get
        End Property
        Public ReadOnly Property CapContrato_sec As String
            Get
                Return ColumnNames.CapContrato_sec
            End Get
        End Property
        Public ReadOnly Property HistLancFluxoPGTO_sec As String
            Get
                Return ColumnNames.HistLancFluxoPGTO_sec
            End Get
        End Property
        Public ReadOnly Property HistLancContrato_sec As String
            Get
                Return ColumnNames.HistLancContrato_sec
            End Get
        End Property
        Public ReadOnly Property ObraProc_sec As String
            Get
                Return ColumnNames.ObraProc_sec
            End Get
        End Property
        Public ReadOnly Property CarenciaPrincipal_sec As String
            Get
                Return ColumnNames.CarenciaPrincipal_sec
            End Get
        End Property
        Public ReadOnly Property CarenciaJuros_sec As String
            Get
                Return ColumnNames.CarenciaJuros_sec
            End Get
        End Property
        ''' <summary>
        ''' All 40 ColumnNames constants have a matching property in this class, listed in the same
        ''' order, with no property left over.
        ''' </summary>
        Public ReadOnly Property CarenciaCorrecao_sec As String
            Get
                Return ColumnNames.CarenciaCorrecao_sec
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Each value is the literal column name and equals its identifier, so renaming an identifier
    ''' leaves the string unchanged. Const values are copied into calling assemblies at compile
    ''' time, so changing a string requires rebuilding those callers as well.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames
        ''' <summary>
        ''' The constants appear in the same order as the properties of
        ''' SecuritizacaoContratoColumnNames. That shared order lets the two lists be compared line
        ''' by line when a column is added.
        ''' </summary>
        Public Const Num_sec As String = "Num_sec"
        Public Const Anexos_sec As String = "Anexos_sec"
        Public Const Identificador_sec As String = "Identificador_sec"
        Public Const Descricao_sec As String = "Descricao_sec"
        Public Const Empresa_sec As String = "Empresa_sec"
        Public Const DataEmissao_sec As String = "DataEmissao_sec"
        Public Const QtdePapeis_sec As String = "QtdePapeis_sec"
        Public Const ValorPreco_sec As String = "ValorPreco_sec"
        Public Const QtdeParcela_sec As String = "QtdeParcela_sec"
        Public Const TxJuros_sec As String = "TxJuros_sec"
        Public Const Retroacao_sec As String = "Retroacao_sec"
        Public Const DataPrimeiraParcela_sec As String = "DataPrimeiraParcela_sec"
        Public Const ValorTarifaAnalise_sec As String = "ValorTarifaAnalise_sec"
        Public Const TxAdicional_sec As String = "TxAdicional_sec"
        Public Const TipoVenc_sec As String = "TipoVenc_sec"
        Public Const Reajuste_sec As String = "Reajuste_sec"
        Public Const Securitizadora_sec As String = "Securitizadora_sec"
        Public Const EmissorHipotecario_sec As String = "EmissorHipotecario_sec"
        Public Const Banco_sec As String = "Banco_sec"
        Public Const UsrCad_sec As String = "UsrCad_sec"
        Public Const DataCad_sec As String = "DataCad_sec"
        Public Const Amortizacao_sec As String = "Amortizacao_sec"
        Public Const DataInicioJuros_sec As String = "DataInicioJuros_sec"
        Public Const Agencia_sec As String = "Agencia_sec"
        Public Const Conta_sec As String = "Conta_sec"
        Public Const TipoJuros_sec As String = "TipoJuros_sec"
        Public Const DataInicioCorrecao_sec As String = "DataInicioCorrecao_sec"
        ''' <summary>
        ''' TxJurosAtraso_sec and TxMulta_sec are the two columns whose parameters use the ADODB
        ''' adDouble overload rather than a SqlDbType.
        ''' </summary>
        Public Const TxJurosAtraso_sec As String = "TxJurosAtraso_sec"
        Public Const TxMulta_sec As String = "TxMulta_sec"
        Public Const TipoFluxoPagamento_sec As String = "TipoFluxoPagamento_sec"
        Public Const ItemProc_sec As String = "ItemProc_sec"
        Public Const CapPgto_sec As String = "CapPgto_sec"
        Public Const CodigoCmf_sec As String = "CodigoCmf_sec"
        Public Const CapContrato_sec As String = "CapContrato_sec"
        Public Const HistLancFluxoPGTO_sec As String = "HistLancFluxoPGTO_sec"
        Public Const HistLancContrato_sec As String = "HistLancContrato_sec"
        Public Const ObraProc_sec As String = "ObraProc_sec"
        ''' <summary>
        ''' The three Carencia constants close the list. They match the SmallInt parameters at the
        ''' end of Parameters, one to one and in the same order.
        ''' </summary>
        Public Const CarenciaPrincipal_sec As String = "CarenciaPrincipal_sec"
        Public Const CarenciaJuros_sec As String = "CarenciaJuros_sec"
        Public Const CarenciaCorrecao_sec As String = "CarenciaCorrecao_sec"
    End Class

    Partial Private Class MyFields

        ''' <summary>
        ''' Each auto-implemented property here already owns a hidden field (_Num_sec, _Anexos_sec
        ''' and so on), so no member with one of those names can be declared in any part of
        ''' MyFields. Every property is Nothing until a Field is assigned, so readers must handle
        ''' Nothing before binding.
        ''' </summary>
        Public Property [Num_sec] As UAUADODB.Field
        ''' <summary>
        ''' Because MyFields is a private nested class, only code inside _SecuritizacaoContrato can
        ''' see these slots. Each setter is public within that scope, so any member of the entity
        ''' can replace a Field at any time.
        ''' </summary>
        Public Property [Anexos_sec] As UAUADODB.Field
        Public Property [Identificador_sec] As UAUADODB.Field
        Public Property [Descricao_sec] As UAUADODB.Field
        Public Property [Empresa_sec] As UAUADODB.Field
        Public Property [DataEmissao_sec] As UAUADODB.Field
        Public Property [QtdePapeis_sec] As UAUADODB.Field
        Public Property [ValorPreco_sec] As UAUADODB.Field
        Public Property [QtdeParcela_sec] As UAUADODB.Field
        ''' <summary>
        ''' The square brackets only escape identifiers. None of these names is a Visual Basic
        ''' keyword, so each one behaves exactly like the plain name without brackets.
        ''' </summary>
        Public Property [TxJuros_sec] As UAUADODB.Field
        Public Property [Retroacao_sec] As UAUADODB.Field
        Public Property [DataPrimeiraParcela_sec] As UAUADODB.Field
        Public Property [ValorTarifaAnalise_sec] As UAUADODB.Field
        Public Property [TxAdicional_sec] As UAUADODB.Field
        Public Property [TipoVenc_sec] As UAUADODB.Field
        Public Property [Reajuste_sec] As UAUADODB.Field
        Public Property [Securitizadora_sec] As UAUADODB.Field
        Public Property [EmissorHipotecario_sec] As UAUADODB.Field
        Public Property [Banco_sec] As UAUADODB.Field
        Public Property [UsrCad_sec] As UAUADODB.Field
        Public Property [DataCad_sec] As UAUADODB.Field
        ''' <summary>
        ''' From Amortizacao_sec onward, these Field slots share their names with the Parameters
        ''' properties. That makes it easy to pair a value read from a record with the parameter
        ''' used to write it back.
        ''' </summary>
        Public Property [Amortizacao_sec] As UAUADODB.Field
        Public Property [DataInicioJuros_sec] As UAUADODB.Field
        Public Property [Agencia_sec] As UAUADODB.Field
        Public Property [Conta_sec] As UAUADODB.Field
        Public Property [TipoJuros_sec] As UAUADODB.Field
        Public Property [DataInicioCorrecao_sec] As UAUADODB.Field
        ''' <summary>
        ''' A property name here matches a ColumnNames constant only by spelling. Nothing in this
        ''' class fills a property by looking up its column name, so a rename must be copied here by
        ''' hand.
        ''' </summary>
        Public Property [TxJurosAtraso_sec] As UAUADODB.Field
    End Class
End Class
