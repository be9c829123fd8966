' Carries one record's five values in protected fields, each reached through an overridable
' property that only reads or writes its field, so subclasses can either override the accessors or
' touch the fields directly. The AutoDual class interface exposes these members to COM clients as
' well. Instances are filled either by setting properties one at a time or through the
' five-argument constructor, and ColumnNames hands out a per-instance column-names object built on
' first use.
Imports System
Imports Talledex.UAU.DAL

'''<summary>
''' A simple info of TabIRRFDesconto.
'''</summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class TabIRRFDescontoInfo
    Inherits Info


#Region " Fields "

    '''<summary>MemberVariable  for
    ''' property DataInicioVig_IRDesc.</summary>
    Protected _DataInicioVig_IRDesc As Date


    '''<summary>MemberVariable  for
    ''' property ValorDedDependente_IRDesc.</summary>
    Protected _ValorDedDependente_IRDesc As Double


    '''<summary>MemberVariable  for
    ''' property PercDescSimplificado_IRDesc.</summary>
    Protected _PercDescSimplificado_IRDesc As Double?


    '''<summary>MemberVariable  for
    ''' property UsrAlt_IRDesc.</summary>
    Protected _UsrAlt_IRDesc As String


    '''<summary>MemberVariable  for
    ''' property DataAlt_IRDesc.</summary>
    Protected _DataAlt_IRDesc As Date?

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
    Public Sub New(DataInicioVig_IRDesc As Date, ValorDedDependente_IRDesc As Double, PercDescSimplificado_IRDesc As Double, UsrAlt_IRDesc As String, DataAlt_IRDesc As Date)
        ' Assigns through the properties rather than the fields, so an overriding property in a
        ' subclass runs during construction.
        Me.DataInicioVig_IRDesc = DataInicioVig_IRDesc
        Me.ValorDedDependente_IRDesc = ValorDedDependente_IRDesc
        ' This nullable backing field, like the one set two lines down, receives a plain
        ' non-nullable argument here, so after this constructor both hold a value.
        Me.PercDescSimplificado_IRDesc = PercDescSimplificado_IRDesc
        Me.UsrAlt_IRDesc = UsrAlt_IRDesc
        Me.DataAlt_IRDesc = DataAlt_IRDesc
    End Sub

#End Region

#Region " Properties "

    '''<summary>
    ''' Gets or Sets DataInicioVig_IRDesc.
    '''</summary>
    Public Overridable Property DataInicioVig_IRDesc() As Date
        Get
            Return _DataInicioVig_IRDesc
        End Get

        Set(Value As Date)
            _DataInicioVig_IRDesc = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets ValorDedDependente_IRDesc.
    '''</summary>
    Public Overridable Property ValorDedDependente_IRDesc() As Double
        Get
            Return _ValorDedDependente_IRDesc
        End Get

        Set(Value As Double)
            _ValorDedDependente_IRDesc = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets PercDescSimplificado_IRDesc.
    '''</summary>
    Public Overridable Property PercDescSimplificado_IRDesc() As Double
        Get
            ' The field is Double? while the property is Double, so the getter converts the stored
            ' nullable value to a plain Double on the way out.
            Return _PercDescSimplificado_IRDesc
        End Get

        Set(Value As Double)
            _PercDescSimplificado_IRDesc = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets UsrAlt_IRDesc.
    '''</summary>
    Public Overridable Property UsrAlt_IRDesc() As String
        Get
            Return _UsrAlt_IRDesc
        End Get

        Set(Value As String)
            _UsrAlt_IRDesc = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets DataAlt_IRDesc.
    '''</summary>
    Public Overridable Property DataAlt_IRDesc() As Date
        Get
            Return _DataAlt_IRDesc
        End Get

        Set(Value As Date)
            _DataAlt_IRDesc = Value
        End Set
    End Property

#End Region

#Region " Methods "

    ''' <summary>
    ''' Cache for ColumnNames; stays Nothing until the first call on this instance.
    ''' </summary>
    Private _columnNames As _TabIRRFDesconto.TabIRRFDescontoColumnNames
    Public Function ColumnNames() As _TabIRRFDesconto.TabIRRFDescontoColumnNames
        ' Lazy creation: the first call builds the object and every later call on the same
        ' instance returns that same object, so all callers share one instance rather than each
        ' getting a fresh copy.
        If _columnNames Is Nothing Then _columnNames = New _TabIRRFDesconto.TabIRRFDescontoColumnNames
        Return _columnNames
    End Function

#End Region

End Class
