''' <summary>
''' Holds one ItensReajcontratoHist record as six properties over private fields, on the
''' Talledex.UAU.DAL.Info base. The properties are set either individually or through the
''' six-argument constructor, and ColumnNames returns a column-name object cached after its first
''' creation. AutoDual exposes the public members to COM as a dual interface that follows their
''' layout.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class ItensReajcontratoHistInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Variaveis membro"

    ''' <summary>
    ''' Short holds -32768 through 32767, as does CodReaj_itemHist below.
    ''' </summary>
    Private _Empresa_itemHist As Short
    Private _Contrato_itemHist As Integer
    Private _NumHist_itemHist As Integer
    Private _CodReaj_itemHist As Short
    ''' <summary>
    ''' Keeps the Date type's default value until the constructor or the setter assigns one.
    ''' </summary>
    Private _DtBase_itemHist As Date
    ''' <summary>
    ''' Kept as a String rather than a number, so no arithmetic or range check applies to it here.
    ''' </summary>
    Private _Indice_itemHist As String

#End Region

    ''' <summary>
    ''' Leaves Indice_itemHist as Nothing, numbers at zero and DtBase_itemHist at the Date default.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so a derived-class override runs during
    ''' construction.
    ''' </summary>
    Public Sub New(ByVal Empresa_itemHist As Short, ByVal Contrato_itemHist As Integer, ByVal NumHist_itemHist As Integer, ByVal CodReaj_itemHist As Short, ByVal DtBase_itemHist As Date, ByVal Indice_itemHist As String)
        Me.Empresa_itemHist = Empresa_itemHist
        Me.Contrato_itemHist = Contrato_itemHist
        Me.NumHist_itemHist = NumHist_itemHist
        Me.CodReaj_itemHist = CodReaj_itemHist
        Me.DtBase_itemHist = DtBase_itemHist
        Me.Indice_itemHist = Indice_itemHist
    End Sub

#Region "Propriedades"

    Public Overridable Property Empresa_itemHist() As Short
        Get
            Return _Empresa_itemHist
        End Get
        Set(ByVal value As Short)
            _Empresa_itemHist = value
        End Set
    End Property


    Public Overridable Property Contrato_itemHist() As Integer
        Get
            Return _Contrato_itemHist
        End Get
        Set(ByVal value As Integer)
            _Contrato_itemHist = value
        End Set
    End Property


    Public Overridable Property NumHist_itemHist() As Integer
        Get
            Return _NumHist_itemHist
        End Get
        Set(ByVal value As Integer)
            _NumHist_itemHist = value
        End Set
    End Property


    Public Overridable Property CodReaj_itemHist() As Short
        Get
            Return _CodReaj_itemHist
        End Get
        Set(ByVal value As Short)
            _CodReaj_itemHist = value
        End Set
    End Property


    Public Overridable Property DtBase_itemHist() As Date
        Get
            Return _DtBase_itemHist
        End Get
        Set(ByVal value As Date)
            _DtBase_itemHist = value
        End Set
    End Property


    Public Overridable Property Indice_itemHist() As String
        Get
            Return _Indice_itemHist
        End Get
        Set(ByVal value As String)
            _Indice_itemHist = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Cache for ColumnNames, Nothing until the first call.
    ''' </summary>
    Private _ColumnNames As _ItensReajcontratoHist.ItensReajcontratoHistColumnNames

    ''' <summary>
    ''' Creates the column-name object on the first call and returns that same object afterwards.
    ''' Because this member Shadows the base one, a call made through a Talledex.UAU.DAL.Info
    ''' reference does not reach it.
    ''' </summary>
    Public Shadows Function ColumnNames() As _ItensReajcontratoHist.ItensReajcontratoHistColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ItensReajcontratoHist.ItensReajcontratoHistColumnNames()
        End If
        Return _ColumnNames
    End Function


End Class
