Imports System
Imports Talledex.UAU.DAL

'''<summary>
''' A simple info of TarefaAcServicoFunc.
'''</summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class TarefaAcServicoFuncInfo
    Inherits Info


#Region " Fields "

    '''<summary>MemberVariable  for
    ''' property Empresa_tac.</summary>
    Private _Empresa_tac As Short


    '''<summary>MemberVariable  for
    ''' property Obra_tac.</summary>
    Private _Obra_tac As String


    '''<summary>MemberVariable  for
    ''' property Item_tac.</summary>
    Private _Item_tac As String


    '''<summary>MemberVariable  for
    ''' property Mes_tac.</summary>
    Private _Mes_tac As Date


    '''<summary>MemberVariable  for
    ''' property Serv_tac.</summary>
    Private _Serv_tac As String


    '''<summary>MemberVariable  for
    ''' property Prod_tac.</summary>
    Private _Prod_tac As Integer


    '''<summary>MemberVariable  for
    ''' property Contrato_tac.</summary>
    Private _Contrato_tac As Integer


    '''<summary>MemberVariable  for
    ''' property NumAcs_tac.</summary>
    Private _NumAcs_tac As Integer


    '''<summary>MemberVariable  for
    ''' property NumTarFunc_tac.</summary>
    Private _NumTarFunc_tac As Integer

#End Region

#Region " Constructors "

    '''<summary>
    ''' Constructor.
    '''</summary>
    Public Sub New()
    End Sub

    '''<summary>
    ''' Constructor.
    '''</summary>
    Public Sub New(Empresa_tac As Short, Obra_tac As String, Item_tac As String, Mes_tac As Date, Serv_tac As String, Prod_tac As Integer, Contrato_tac As Integer, NumAcs_tac As Integer, NumTarFunc_tac As Integer)
        ' Assignments call the Overridable properties, so subclass setter overrides run during
        ' construction. Obra_tac, Item_tac and Serv_tac are Strings, and Prod_tac, Contrato_tac,
        ' NumAcs_tac and NumTarFunc_tac are four Integers in a row, so misordered positional
        ' arguments still compile. Public properties form the AutoDual COM interface.
        Me.Empresa_tac = Empresa_tac
        Me.Obra_tac = Obra_tac
        Me.Item_tac = Item_tac
        ' Mes_tac keeps the full date and time passed in; nothing moves it to the first day of the
        ' month, so two values in the same month can differ.
        Me.Mes_tac = Mes_tac
        Me.Serv_tac = Serv_tac
        Me.Prod_tac = Prod_tac
        Me.Contrato_tac = Contrato_tac
        Me.NumAcs_tac = NumAcs_tac
        Me.NumTarFunc_tac = NumTarFunc_tac
    End Sub

#End Region

#Region " Properties "

    '''<summary>
    ''' Gets or Sets Empresa_tac.
    '''</summary>
    Public Overridable Property Empresa_tac() As Short
        Get
            Return _Empresa_tac
        End Get

        Set(Value As Short)
            ' Short holds -32768 to 32767; converting a value outside that range into it throws
            ' OverflowException under VB's default checked conversions.
            _Empresa_tac = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets Obra_tac.
    '''</summary>
    Public Overridable Property Obra_tac() As String
        Get
            Return _Obra_tac
        End Get

        Set(Value As String)
            _Obra_tac = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets Item_tac.
    '''</summary>
    Public Overridable Property Item_tac() As String
        Get
            Return _Item_tac
        End Get

        Set(Value As String)
            _Item_tac = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets Mes_tac.
    '''</summary>
    Public Overridable Property Mes_tac() As Date
        Get
            ' Unset, this returns 1 January 0001 at midnight.
            Return _Mes_tac
        End Get

        Set(Value As Date)
            _Mes_tac = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets Serv_tac.
    '''</summary>
    Public Overridable Property Serv_tac() As String
        Get
            Return _Serv_tac
        End Get

        Set(Value As String)
            _Serv_tac = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets Prod_tac.
    '''</summary>
    Public Overridable Property Prod_tac() As Integer
        Get
            ' The Integer fields start at 0 on a record made with New().
            Return _Prod_tac
        End Get

        Set(Value As Integer)
            _Prod_tac = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets Contrato_tac.
    '''</summary>
    Public Overridable Property Contrato_tac() As Integer
        Get
            Return _Contrato_tac
        End Get

        Set(Value As Integer)
            _Contrato_tac = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets NumAcs_tac.
    '''</summary>
    Public Overridable Property NumAcs_tac() As Integer
        Get
            Return _NumAcs_tac
        End Get

        Set(Value As Integer)
            _NumAcs_tac = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets NumTarFunc_tac.
    '''</summary>
    Public Overridable Property NumTarFunc_tac() As Integer
        Get
            Return _NumTarFunc_tac
        End Get

        Set(Value As Integer)
            _NumTarFunc_tac = Value
        End Set
    End Property

#End Region

#Region " Methods "

    Private _columnNames As _TarefaAcServicoFunc.TarefaAcServicoFuncColumnNames
    Public Function ColumnNames() As _TarefaAcServicoFunc.TarefaAcServicoFuncColumnNames
        ' Built on the first call and reused, so one record always hands back the same object.
        If _columnNames Is Nothing Then _columnNames = New _TarefaAcServicoFunc.TarefaAcServicoFuncColumnNames
        Return _columnNames
    End Function

#End Region

End Class
