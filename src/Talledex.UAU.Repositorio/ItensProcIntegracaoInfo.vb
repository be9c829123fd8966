''' <summary>
''' Carries one ItensProcIntegracao record as eight properties over private fields, on the
''' Talledex.UAU.DAL.Info base. Every numeric field is a plain Short, Integer or Double, so a new
''' instance starts them at zero and no amount can be Nothing. Values come from the setters or from
''' the eight-argument constructor. ColumnNames returns a column-name object that is created once
''' per instance. AutoDual exposes the public members to COM as a dual interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class ItensProcIntegracaoInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Variaveis membro"

    ''' <summary>
    ''' Short holds -32768 through 32767.
    ''' </summary>
    Private _Empresa_item As Short
    Private _NumProc_item As Integer
    Private _ObraProc_item As String
    Private _CodInsProc_item As String
    Private _QtdeProc_item As Double
    Private _ValUnitProc_item As Double
    ''' <summary>
    ''' Stored exactly as given, not computed. For example, with quantity 2 and unit price 5 the
    ''' field still holds whatever value was passed, not 10.
    ''' </summary>
    Private _SubTotal_item As Double
    Private _CategMovFin_item As String

#End Region

    ''' <summary>
    ''' Leaves ObraProc_item, CodInsProc_item and CategMovFin_item as Nothing and all numbers at
    ''' zero.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so a derived-class override runs for each
    ''' argument.
    ''' </summary>
    Public Sub New(ByVal Empresa_item As Short, ByVal NumProc_item As Integer, ByVal ObraProc_item As String, ByVal CodInsProc_item As String, ByVal QtdeProc_item As Double, ByVal ValUnitProc_item As Double, ByVal SubTotal_item As Double, ByVal CategMovFin_item As String)
        Me.Empresa_item = Empresa_item
        Me.NumProc_item = NumProc_item
        Me.ObraProc_item = ObraProc_item
        Me.CodInsProc_item = CodInsProc_item
        Me.QtdeProc_item = QtdeProc_item
        Me.ValUnitProc_item = ValUnitProc_item
        Me.SubTotal_item = SubTotal_item
        Me.CategMovFin_item = CategMovFin_item
    End Sub

#Region "Propriedades"

    Public Overridable Property Empresa_item() As Short
        Get
            Return _Empresa_item
        End Get
        Set(ByVal value As Short)
            _Empresa_item = value
        End Set
    End Property


    Public Overridable Property NumProc_item() As Integer
        Get
            Return _NumProc_item
        End Get
        Set(ByVal value As Integer)
            _NumProc_item = value
        End Set
    End Property


    Public Overridable Property ObraProc_item() As String
        Get
            Return _ObraProc_item
        End Get
        Set(ByVal value As String)
            _ObraProc_item = value
        End Set
    End Property


    Public Overridable Property CodInsProc_item() As String
        Get
            Return _CodInsProc_item
        End Get
        Set(ByVal value As String)
            _CodInsProc_item = value
        End Set
    End Property


    Public Overridable Property QtdeProc_item() As Double
        Get
            Return _QtdeProc_item
        End Get
        Set(ByVal value As Double)
            _QtdeProc_item = value
        End Set
    End Property


    Public Overridable Property ValUnitProc_item() As Double
        Get
            Return _ValUnitProc_item
        End Get
        Set(ByVal value As Double)
            _ValUnitProc_item = value
        End Set
    End Property


    Public Overridable Property SubTotal_item() As Double
        Get
            Return _SubTotal_item
        End Get
        Set(ByVal value As Double)
            _SubTotal_item = value
        End Set
    End Property


    Public Overridable Property CategMovFin_item() As String
        Get
            Return _CategMovFin_item
        End Get
        Set(ByVal value As String)
            _CategMovFin_item = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Stays Nothing until ColumnNames first runs.
    ''' </summary>
    Private _ColumnNames As _ItensProcIntegracao.ItensProcIntegracaoColumnNames

    ''' <summary>
    ''' Builds the column-name object on the first call and reuses it after that. Because this
    ''' member Shadows the base one, it is reached only through this type.
    ''' </summary>
    Public Shadows Function ColumnNames() As _ItensProcIntegracao.ItensProcIntegracaoColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ItensProcIntegracao.ItensProcIntegracaoColumnNames()
        End If
        Return _ColumnNames
    End Function


End Class
