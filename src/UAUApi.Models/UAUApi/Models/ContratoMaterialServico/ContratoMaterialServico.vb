' Defines two data holders, Contratos and ItensContrato, with no logic beyond property access.
' Many value-typed members use a private nullable backing field behind a non-nullable public
' property. The setter always stores a value, but the getter reads .Value, so reading such a
' member before it is assigned throws InvalidOperationException. Plain auto-properties, by
' contrast, return Nothing, zero or False when unset. Any code that fills these objects must
' therefore set every backed member before anything reads it, including a serializer writing the
' object out.
Imports System

Namespace UAUApi.Models.ContratoMaterialServico

    ''' <summary>
    ''' Every Date? and Byte? backed member below throws on read until it is assigned; the string
    ''' members and the Boolean flags at the end default to Nothing and False instead.
    ''' </summary>
    Public Class Contratos
        Public Property Empresa_cont As Int16

        Public Property Cod_cont As Integer

        Public Property Obra_cont As String
        Public Property CodPes_cont As Integer

        Public Property DescrPes_cont As String

        Public Property cpf_pes As String

        Public Property Objeto_cont As String

        ''' <summary>
        ''' This backing field starts as Nothing and is the only state behind DtCriacao_cont; once
        ''' the setter runs, nothing here sets it back to Nothing.
        ''' </summary>
        Private _DtCriacao_cont As Date?
        Public Property DtCriacao_cont As Date
            Get
                ' For example, a new Contratos whose DtCriacao_cont was never set throws
                ' InvalidOperationException here instead of returning Date.MinValue.
                Return _DtCriacao_cont.Value
            End Get
            Set(value As Date)
                _DtCriacao_cont = value
            End Set
        End Property

        Private _DtInicio_cont As Date?
        Public Property DtInicio_cont As Date
            Get
                Return _DtInicio_cont.Value
            End Get
            Set(value As Date)
                _DtInicio_cont = value
            End Set
        End Property

        Private _DtFim_cont As Date?
        Public Property DtFim_cont As Date
            Get
                Return _DtFim_cont.Value
            End Get
            Set(value As Date)
                _DtFim_cont = value
            End Set
        End Property

        Public Property Quem_cont As String

        ''' <summary>
        ''' Situacao_cont follows the same pattern, so a value of 0 is not assumed; it must be set
        ''' explicitly before it can be read.
        ''' </summary>
        Private _Situacao_cont As Byte?
        Public Property Situacao_cont As Byte
            Get
                Return _Situacao_cont.Value
            End Get
            Set(value As Byte)
                _Situacao_cont = value
            End Set
        End Property

        Public Property Tipo_Cont As String
        Public Property Descr_TipCon As String

        Public Property Estagio_Cont As String

        Public Property Obs_cont As String


        Private _Status_cont As Byte?
        Public Property Status_cont As Byte
            Get
                Return _Status_cont.Value
            End Get
            Set(value As Byte)
                _Status_cont = value
            End Set
        End Property

        Public Property CondPag_cont As String


        Public Property EndPag_cont As String


        Public Property CondEnt_cont As String

        Private _TipoPgto_cont As Byte?
        Public Property TipoPgto_cont As Byte
            Get
                Return _TipoPgto_cont.Value
            End Get
            Set(value As Byte)
                _TipoPgto_cont = value
            End Set
        End Property

        Private _Anexos_Cont As Byte?
        Public Property Anexos_Cont As Byte
            Get
                Return _Anexos_Cont.Value
            End Get
            Set(value As Byte)
                _Anexos_Cont = value
            End Set
        End Property

        Private _Controle_cont As Byte?
        Public Property Controle_cont As Byte
            Get
                Return _Controle_cont.Value
            End Get
            Set(value As Byte)
                _Controle_cont = value
            End Set
        End Property

        Private _TipoCont_cont As Byte?
        Public Property TipoCont_cont As Byte
            Get
                Return _TipoCont_cont.Value
            End Get
            Set(value As Byte)
                _TipoCont_cont = value
            End Set
        End Property

        ''' <summary>
        ''' EmpPaga_cont and EmpFatura_cont are backed by Integer, unlike the Int16 Empresa_cont, so
        ''' values above 32767 fit here but not there.
        ''' </summary>
        Private _EmpPaga_cont As Integer?
        Public Property EmpPaga_cont As Integer
            Get
                Return _EmpPaga_cont.Value
            End Get
            Set(value As Integer)
                _EmpPaga_cont = value
            End Set
        End Property

        Private _EmpFatura_cont As Integer?
        Public Property EmpFatura_cont As Integer
            Get
                Return _EmpFatura_cont.Value
            End Get
            Set(value As Integer)
                _EmpFatura_cont = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike its neighbours, TipoServMat_Cont is a plain auto-property, so it reads as 0 when
        ''' never set rather than throwing.
        ''' </summary>
        Public Property TipoServMat_Cont As Int16

        Private _CasaDecQtde_Cont As Byte?
        Public Property CasaDecQtde_Cont As Byte
            Get
                Return _CasaDecQtde_Cont.Value
            End Get
            Set(value As Byte)
                _CasaDecQtde_Cont = value
            End Set
        End Property

        Private _CasaDecPreco_Cont As Byte?
        Public Property CasaDecPreco_Cont As Byte
            Get
                Return _CasaDecPreco_Cont.Value
            End Get
            Set(value As Byte)
                _CasaDecPreco_Cont = value
            End Set
        End Property

        Public Property MotivoAlter_cont As String

        Private _CarenciaBloqueioPrazo_cont As Integer?
        Public Property CarenciaBloqueioPrazo_cont As Integer
            Get
                Return _CarenciaBloqueioPrazo_cont.Value
            End Get
            Set(value As Integer)
                _CarenciaBloqueioPrazo_cont = value
            End Set
        End Property

        ''' <summary>
        ''' Banco_cont also throws on read when unset; its Int16 range is -32768 to 32767.
        ''' </summary>
        Private _Banco_cont As Int16?
        Public Property Banco_cont As Int16
            Get
                Return _Banco_cont.Value
            End Get
            Set(value As Int16)
                _Banco_cont = value
            End Set
        End Property

        Public Property Conta_cont As String

        Public Property CategMovFin_cont As String
        ''' <summary>
        ''' These two flags are plain Booleans and read as False until they are set.
        ''' </summary>
        Public Property ContratoAtual_cont As Boolean
        Public Property AdiantParcial_cont As Boolean

    End Class

    ''' <summary>
    ''' ItensContrato marks every property Overridable, so a derived class can replace any getter or
    ''' setter, including the throwing ones below.
    ''' </summary>
    Public Class ItensContrato

        Public Overridable Property Empresa_itens As Short

        Public Overridable Property Contrato_itens As Integer

        'Identiticador do item dentro do contrato
        Public Overridable Property Item_itens As Short

        Public Overridable Property Serv_itens As String

        Public Overridable Property Descr_itens As String

        Public Overridable Property Unid_itens As String

        Private _Qtde_itens As Double?
        Public Overridable Property Qtde_itens As Double
            Get
                ' Reading Qtde_itens or Preco_itens before assignment throws, so an unset quantity
                ' or price is never read back as zero.
                Return _Qtde_itens.Value
            End Get
            Set(value As Double)
                _Qtde_itens = value
            End Set
        End Property

        Private _Preco_itens As Double?
        Public Overridable Property Preco_itens As Double
            Get
                Return _Preco_itens.Value
            End Get
            Set(value As Double)
                _Preco_itens = value
            End Set
        End Property

        Private _Origem_itens As Byte?
        Public Overridable Property Origem_itens As Byte
            Get
                Return _Origem_itens.Value
            End Get
            Set(value As Byte)
                _Origem_itens = value
            End Set
        End Property

        'Indice de Reajuste
        Private _Reaj_itens As Short?
        ''' <summary>
        ''' Like Origem_itens, Reaj_itens throws on read until a value is assigned.
        ''' </summary>
        Public Overridable Property Reaj_itens As Short
            Get
                Return _Reaj_itens.Value
            End Get
            Set(value As Short)
                _Reaj_itens = value
            End Set
        End Property

        Public Overridable Property Cap_itens As String 'Capitulo do item

        Public Overridable Property Categ_itens As String

        ''' <summary>
        ''' TipoServMat_Itens is a Boolean, whereas TipoServMat_Cont in Contratos is Int16, so
        ''' copying between them needs an explicit conversion.
        ''' </summary>
        Public Overridable Property TipoServMat_Itens As Boolean

        ''' <summary>
        ''' SaldoMedicao_Itens has no backing field, so it reads 0.0 when unset, unlike Qtde_itens
        ''' and Preco_itens.
        ''' </summary>
        Public Overridable Property SaldoMedicao_Itens As Double

    End Class
End Namespace
