' Holds one stock-requisition row as flat values that callers fill and read through properties,
' and exposes it to COM clients. Every property passes straight through to its private field with
' no validation, rounding or derived value, so whatever is stored comes back unchanged. No
' property depends on another, so they can be set in any order, and the object keeps no state
' beyond these fields.
Imports Talledex.UAU.Dal.Obras.Estoque.DadosEstoqueRequisicaoDal
''' <summary>
''' ComClass publishes the public properties as a COM interface and relies on the public
''' parameterless constructor the compiler supplies. Declaring a constructor with parameters, or
''' renaming or removing a property, changes what COM callers can create or use.
''' </summary>
<ComClass()>
Public Class DadosEstoqueRequisicao

    ''' <summary>
    ''' Until set, the Integer and Decimal fields hold 0, the String fields hold Nothing rather than
    ''' an empty string, and the Date fields hold Date.MinValue; getters return these defaults as
    ''' they are.
    ''' </summary>
    Private _empresa As Integer
    Private _obra As String
    Private _insumo As String
    Private _descrIns As String
    Private _saldo As Decimal
    Private _qtdeAplic As Decimal
    Private _unid As String
    Private _CAP As String
    Private _DescrCAP As String
    Private _NumEst As Integer

    Private _NumOC As Integer
    Private _NumProc As Integer
    ''' <summary>
    ''' Decimal-place counts are only stored: Saldo, QtdeAplic, Cotacao, PrecoUnit and Total are
    ''' never rounded to them here, so a value such as 1.23456 stays 1.23456 even with CasaDecQtde
    ''' set to 2.
    ''' </summary>
    Private _CasaDecQtde As Integer
    Private _CasaDecPreco As Integer
    Private _HistLanc As String
    Private _LocArm As String
    ''' <summary>
    ''' The four key strings are separate fields, and none is built here from Insumo, Unid, LocArm
    ''' or a quantity. Changing LocArm leaves Chave and ChaveSemLocArm as they were until a caller
    ''' sets them again.
    ''' </summary>
    Private _Chave As String
    Private _ChaveSemLocArm As String
    Private _ChaveInsUn As String
    Private _ChaveInsUnQtde As String

    Private _Cotacao As Decimal
    Private _PrecoUnit As Decimal
    ''' <summary>
    ''' Total is not recalculated from PrecoUnit and a quantity: with PrecoUnit 2.5 and QtdeAplic 4
    ''' it still reads 0 until a caller stores 10.
    ''' </summary>
    Private _Total As Decimal
    Private _PLMes_itsi As Date
    Private _Comp_itsi As String
    Private _InsumoPL_itsi As String
    Private _Item_Itsi As String
    Private _Contrato_itsi As Integer
    Private _Prod_itsi As Integer
    Private _CodigoItem As Integer
    Private _DataCadastroEnt As Date

    ''' <summary>
    ''' Empresa is an Integer, while DataComprasPagamentosSi.PreencheDatasSi takes the company as
    ''' Int16, so passing a value above 32767 there is a narrowing conversion that overflows.
    ''' </summary>
    Public Property Empresa As Integer
        Get
            Return _empresa
        End Get
        Set(ByVal value As Integer)
            _empresa = value
        End Set
    End Property


    Public Property Obra() As String
        Get
            Return _obra
        End Get
        Set(ByVal value As String)
            _obra = value
        End Set
    End Property

    Public Property Insumo() As String
        Get
            Return _insumo
        End Get
        Set(ByVal value As String)
            _insumo = value
        End Set
    End Property

    Public Property DescrIns() As String
        Get
            Return _descrIns
        End Get
        Set(ByVal value As String)
            _descrIns = value
        End Set
    End Property

    ''' <summary>
    ''' There is no range check, so zero or negative balances are accepted and returned as stored.
    ''' </summary>
    Public Property Saldo() As Decimal
        Get
            Return _saldo
        End Get
        Set(ByVal value As Decimal)
            _saldo = value
        End Set
    End Property

    Public Property QtdeAplic() As Decimal
        Get
            Return _qtdeAplic
        End Get
        Set(ByVal value As Decimal)
            _qtdeAplic = value
        End Set
    End Property

    Public Property Unid() As String
        Get
            Return _unid
        End Get
        Set(ByVal value As String)
            _unid = value
        End Set
    End Property

    Public Property CAP() As String
        Get
            Return _CAP
        End Get
        Set(ByVal value As String)
            _CAP = value
        End Set
    End Property

    Public Property DescrCAP() As String
        Get
            Return _DescrCAP
        End Get
        Set(ByVal value As String)
            _DescrCAP = value
        End Set
    End Property

    Public Property NumEst() As Integer
        Get
            Return _NumEst
        End Get
        Set(ByVal value As Integer)
            _NumEst = value
        End Set
    End Property

    Public Property NumOC() As Integer
        Get
            Return _NumOC
        End Get
        Set(ByVal value As Integer)
            _NumOC = value
        End Set
    End Property

    Public Property NumProc() As Integer
        Get
            Return _NumProc
        End Get
        Set(ByVal value As Integer)
            _NumProc = value
        End Set
    End Property


    ''' <summary>
    ''' Any Integer is accepted, including negative numbers, and nothing here limits it to a usable
    ''' count of decimal places.
    ''' </summary>
    Public Property CasaDecQtde() As Integer
        Get
            Return _CasaDecQtde
        End Get
        Set(ByVal value As Integer)
            _CasaDecQtde = value
        End Set
    End Property

    Public Property CasaDecPreco() As Integer
        Get
            Return _CasaDecPreco
        End Get
        Set(ByVal value As Integer)
            _CasaDecPreco = value
        End Set
    End Property

    Public Property HistLanc() As String
        Get
            Return _HistLanc
        End Get
        Set(ByVal value As String)
            _HistLanc = value
        End Set
    End Property

    Public Property LocArm() As String
        Get
            Return _LocArm
        End Get
        Set(ByVal value As String)
            _LocArm = value
        End Set
    End Property

    Public Property Chave() As String
        Get
            Return _Chave
        End Get
        Set(ByVal value As String)
            _Chave = value
        End Set
    End Property

    Public Property ChaveSemLocArm() As String
        Get
            Return _ChaveSemLocArm
        End Get
        Set(ByVal value As String)
            _ChaveSemLocArm = value
        End Set
    End Property

    Public Property ChaveInsUn() As String
        Get
            Return _ChaveInsUn
        End Get
        Set(ByVal value As String)
            _ChaveInsUn = value
        End Set
    End Property

    Public Property ChaveInsUnQtde() As String
        Get
            Return _ChaveInsUnQtde
        End Get
        Set(ByVal value As String)
            _ChaveInsUnQtde = value
        End Set
    End Property


    Public Property Cotacao() As Decimal
        Get
            Return _Cotacao
        End Get
        Set(ByVal value As Decimal)
            _Cotacao = value
        End Set
    End Property

    Public Property PrecoUnit() As Decimal
        Get
            Return _PrecoUnit
        End Get
        Set(ByVal value As Decimal)
            _PrecoUnit = value
        End Set
    End Property

    Public Property Total() As Decimal
        Get
            Return _Total
        End Get
        Set(ByVal value As Decimal)
            _Total = value
        End Set
    End Property

    Public Property PLMes_itsi As Date
        Get
            Return _PLMes_itsi
        End Get
        Set(ByVal value As Date)
            _PLMes_itsi = value
        End Set
    End Property

    Public Property Comp_itsi() As String
        Get
            Return _Comp_itsi
        End Get
        Set(ByVal value As String)
            _Comp_itsi = value
        End Set
    End Property

    Public Property InsumoPL_itsi() As String
        Get
            Return _InsumoPL_itsi
        End Get
        Set(ByVal value As String)
            _InsumoPL_itsi = value
        End Set
    End Property

    Public Property Item_Itsi() As String
        Get
            Return _Item_Itsi
        End Get
        Set(ByVal value As String)
            _Item_Itsi = value
        End Set
    End Property

    ''' <summary>
    ''' Contrato_itsi is an Integer while InsumoPlanPadrao.Contrato_pi is a String, so copying a
    ''' contract between them needs a conversion that fails on non-numeric text.
    ''' </summary>
    Public Property Contrato_itsi() As Integer
        Get
            Return _Contrato_itsi
        End Get
        Set(ByVal value As Integer)
            _Contrato_itsi = value
        End Set
    End Property

    Public Property Prod_itsi() As Integer
        Get
            Return _Prod_itsi
        End Get
        Set(ByVal value As Integer)
            _Prod_itsi = value
        End Set
    End Property

    Public Property CodigoItem As Integer
        Get
            Return _CodigoItem
        End Get
        Set(ByVal value As Integer)
            _CodigoItem = value
        End Set
    End Property

    ''' <summary>
    ''' An unset DataCadastroEnt reads back as Date.MinValue and cannot be told apart from a caller
    ''' storing that value; the getter does not substitute the current date or Nothing.
    ''' </summary>
    Public Property DataCadastroEnt As Date
        Get
            Return _DataCadastroEnt
        End Get
        Set(ByVal value As Date)
            _DataCadastroEnt = value
        End Set
    End Property

End Class
