' Holds one row of budget-map values as a property bag: twelve fields, each behind an Overridable
' property whose getter and setter only pass the value through, with no validation or conversion.
' An instance is either created empty and filled property by property, or filled in one step by
' the twelve-argument constructor, which routes every value through those same setters.
' ColumnNames hands out a column-name object from _MapaOrcamento that is created on first request
' and then kept with the instance. Option Strict Off permits implicit narrowing conversions in
' this file, and the COM attribute exposes the members to COM callers.
Option Strict Off
Option Explicit On
Imports Talledex.UAU.DAL
Imports System
Imports ADODB
Imports UAU.DAL
Imports Talledex.UAU.DAL.Util

''' <summary>
''' AutoDual makes the runtime generate a dual class interface, so COM clients can call these
''' properties late-bound through IDispatch or early-bound. The generated interface follows the
''' order of the public members, so inserting or reordering them changes what already-compiled COM
''' callers see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class MapaOrcamentoInfo
    Inherits Talledex.UAU.DAL.Info

#Region " Estrutura Básica "

    ' Atributos
    Protected _NumMpj_mpoc As Integer
    ''' <summary>
    ''' The fields are Protected, so a derived class can write them directly and bypass any override
    ''' of the matching property.
    ''' </summary>
    Protected _Num_mpoc As Integer
    ''' <summary>
    ''' When the parameterless constructor is used, this field starts at Date.MinValue (1 January
    ''' 0001, midnight). Any day and time given is stored as is.
    ''' </summary>
    Protected _MesReferencia_mpoc As Date
    ''' <summary>
    ''' Stored as binary floating point with no rounding, so a cost entered as 0.1 + 0.2 is held as
    ''' 0.30000000000000004.
    ''' </summary>
    Protected _ValCusto_mpoc As Double
    Protected _DescrCusto_mpoc As String
    Protected _DataCad_mpoc As Date
    Protected _UsrCad_mpoc As String
    Protected _Terreno_mpoc As Boolean
    Protected _ValJusto_mpoc As Double
    Protected _Permuta_mpoc As Boolean
    Protected _CapPermuta_mpoc As String
    ''' <summary>
    ''' Byte limits the value to 0 through 255. A caller passing an Integer such as 256 under Option
    ''' Strict Off gets an OverflowException at the conversion, before the field is touched.
    ''' </summary>
    Protected _Origem_mpoc As Byte

    ' Construtores
    Public Sub New()
        ' Leaves every field at its type default: 0 for numbers, False for flags, Nothing for
        ' strings and Date.MinValue for dates.
        MyBase.New()
    End Sub 'New
    Public Sub New(ByVal NumMpj_mpoc As Integer, _
                   ByVal Num_mpoc As Integer, _
                   ByVal MesReferencia_mpoc As Date, _
                   ByVal ValCusto_mpoc As Double, _
                   ByVal DescrCusto_mpoc As String, _
                   ByVal DataCad_mpoc As Date, _
                   ByVal UsrCad_mpoc As String, _
                   ByVal Terreno_mpoc As Boolean, _
                   ByVal ValJusto_mpoc As Double, _
                   ByVal Permuta_mpoc As Boolean, _
                   ByVal CapPermuta_mpoc As String, _
                   ByVal Origem_mpoc As Byte)
        MyBase.New()
        ' Assigns through the Overridable properties rather than the fields. In a subclass, any
        ' setter override therefore runs during base construction, before the subclass's own field
        ' initializers and constructor statements.
        Me.NumMpj_mpoc = NumMpj_mpoc
        Me.Num_mpoc = Num_mpoc
        Me.MesReferencia_mpoc = MesReferencia_mpoc
        Me.ValCusto_mpoc = ValCusto_mpoc
        Me.DescrCusto_mpoc = DescrCusto_mpoc
        Me.DataCad_mpoc = DataCad_mpoc
        Me.UsrCad_mpoc = UsrCad_mpoc
        Me.Terreno_mpoc = Terreno_mpoc
        Me.ValJusto_mpoc = ValJusto_mpoc
        Me.Permuta_mpoc = Permuta_mpoc
        Me.CapPermuta_mpoc = CapPermuta_mpoc
        Me.Origem_mpoc = Origem_mpoc
    End Sub 'New

    ' Propriedades
    Public Overridable Property NumMpj_mpoc() As Integer
        Get
            Return _NumMpj_mpoc
        End Get
        Set(ByVal Value As Integer)
            _NumMpj_mpoc = Value
        End Set
    End Property
    Public Overridable Property Num_mpoc() As Integer
        Get
            Return _Num_mpoc
        End Get
        Set(ByVal Value As Integer)
            _Num_mpoc = Value
        End Set
    End Property
    Public Overridable Property MesReferencia_mpoc() As Date
        Get
            Return _MesReferencia_mpoc
        End Get
        Set(ByVal Value As Date)
            _MesReferencia_mpoc = Value
        End Set
    End Property
    Public Overridable Property ValCusto_mpoc() As Double
        Get
            Return _ValCusto_mpoc
        End Get
        Set(ByVal Value As Double)
            _ValCusto_mpoc = Value
        End Set
    End Property
    Public Overridable Property DescrCusto_mpoc() As String
        Get
            Return _DescrCusto_mpoc
        End Get
        Set(ByVal Value As String)
            _DescrCusto_mpoc = Value
        End Set
    End Property
    Public Overridable Property DataCad_mpoc() As Date
        Get
            Return _DataCad_mpoc
        End Get
        Set(ByVal Value As Date)
            _DataCad_mpoc = Value
        End Set
    End Property
    Public Overridable Property UsrCad_mpoc() As String
        Get
            Return _UsrCad_mpoc
        End Get
        Set(ByVal Value As String)
            _UsrCad_mpoc = Value
        End Set
    End Property
    Public Overridable Property Terreno_mpoc() As Boolean
        Get
            Return _Terreno_mpoc
        End Get
        Set(ByVal Value As Boolean)
            _Terreno_mpoc = Value
        End Set
    End Property
    Public Overridable Property ValJusto_mpoc() As Double
        Get
            Return _ValJusto_mpoc
        End Get
        Set(ByVal Value As Double)
            _ValJusto_mpoc = Value
        End Set
    End Property
    Public Overridable Property Permuta_mpoc() As Boolean
        Get
            Return _Permuta_mpoc
        End Get
        Set(ByVal Value As Boolean)
            _Permuta_mpoc = Value
        End Set
    End Property
    Public Overridable Property CapPermuta_mpoc() As String
        Get
            Return _CapPermuta_mpoc
        End Get
        Set(ByVal Value As String)
            _CapPermuta_mpoc = Value
        End Set
    End Property
    Public Overridable Property Origem_mpoc() As Byte
        Get
            Return _Origem_mpoc
        End Get
        Set(ByVal Value As Byte)
            _Origem_mpoc = Value
        End Set
    End Property

    Private mColumnNames As _MapaOrcamento.MapaOrcamentoColumnNames
    ''' <summary>
    ''' Creates the column-name object on the first call and returns that same instance on later
    ''' calls, so every caller using this object shares it. Each new MapaOrcamentoInfo gets its own
    ''' instance.
    ''' </summary>
    Public Function ColumnNames() As _MapaOrcamento.MapaOrcamentoColumnNames
        If mColumnNames Is Nothing Then
            mColumnNames = New _MapaOrcamento.MapaOrcamentoColumnNames
        End If
        Return mColumnNames
    End Function

#End Region

End Class
