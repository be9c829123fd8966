' Holds one row of category-set data as an in-memory object, with each column exposed as an
' overridable property over a private field. An object is built either empty, with every field at
' its type default until assigned, or in one step by the sixteen-argument constructor, which
' passes every value through the property setters. Three columns (Anexos, Tipo and
' DistrProporcional) sit in nullable fields, so their getters depend on a value having been stored
' first. ColumnNames gives each instance a column-names object from the DAL namespace, created on
' first request and reused afterwards.
Imports Talledex.UAU.DAL


''' <summary>
''' AutoDual makes COM generate a dual class interface from the public members in declaration order,
''' so adding, removing or reordering public members changes the interface that COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CategSetInfo
    Inherits Info
    Private _Num_CatSet As Integer
    Private _CodCatViab_CatSet As String
    Private _NumSet_CatSet As Short
    Private _NumContEmpree_CatSet As String
    Private _CodEmpree_Set As String
    Private _Emp_CatSet As Short
    Private _CalcViab_CatSet As Byte
    Private _Porc_CatSet As Double
    ''' <summary>
    ''' Nullable, yet the Byte setter always stores a real value, so the only way for this field to
    ''' stay empty is for Anexos_CatSet never to be assigned.
    ''' </summary>
    Private _Anexos_CatSet As System.Nullable(Of Byte)
    Private _UsrAlt_CatSet As String
    ''' <summary>
    ''' Plain Date, so an object from the parameterless constructor reports Date.MinValue here until
    ''' the property is set.
    ''' </summary>
    Private _DtAlt_CatSet As Date
    Private _CalcPerm_CatSet As Boolean
    Private _Custo_CatSet As String
    Private _Tipo_CatSet As System.Nullable(Of Byte)
    Private _DistrProporcional_CatSet As System.Nullable(Of Boolean)
    Private _VGV_CatSet As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Each value goes through its overridable property rather than straight to the field, so a
    ''' derived class that overrides a setter has that override run during construction, before the
    ''' derived constructor body.
    ''' </summary>
    Public Sub New(ByVal Num_CatSet As Integer, ByVal CodCatViab_CatSet As String, ByVal NumSet_CatSet As Short, ByVal NumContEmpree_CatSet As String, ByVal CodEmpree_Set As String, ByVal Emp_CatSet As Short, ByVal CalcViab_CatSet As Byte, ByVal Porc_CatSet As Double, ByVal Anexos_CatSet As Byte, ByVal UsrAlt_CatSet As String, ByVal DtAlt_CatSet As Date, ByVal CalcPerm_CatSet As Boolean, ByVal Custo_CatSet As String, ByVal Tipo_CatSet As Byte, ByVal DistrProporcional_CatSet As Boolean, ByVal VGV_CatSet As Boolean)
        Me.Num_CatSet = Num_CatSet
        Me.CodCatViab_CatSet = CodCatViab_CatSet
        Me.NumSet_CatSet = NumSet_CatSet
        Me.NumContEmpree_CatSet = NumContEmpree_CatSet
        Me.CodEmpree_Set = CodEmpree_Set
        Me.Emp_CatSet = Emp_CatSet
        Me.CalcViab_CatSet = CalcViab_CatSet
        Me.Porc_CatSet = Porc_CatSet
        ' The argument is a plain Byte, so the nullable field gets a value here, unless a derived
        ' override skips storing it, and the Anexos_CatSet getter will not throw afterwards.
        Me.Anexos_CatSet = Anexos_CatSet
        Me.UsrAlt_CatSet = UsrAlt_CatSet
        Me.DtAlt_CatSet = DtAlt_CatSet
        Me.CalcPerm_CatSet = CalcPerm_CatSet
        Me.Custo_CatSet = Custo_CatSet
        Me.Tipo_CatSet = Tipo_CatSet
        Me.DistrProporcional_CatSet = DistrProporcional_CatSet
        Me.VGV_CatSet = VGV_CatSet
    End Sub

    Public Overridable Property Num_CatSet() As Integer
        Get
            Return Me._Num_CatSet
        End Get
        Set
            Me._Num_CatSet = Value
        End Set
    End Property

    Public Overridable Property CodCatViab_CatSet() As String
        Get
            Return Me._CodCatViab_CatSet
        End Get
        Set
            Me._CodCatViab_CatSet = Value
        End Set
    End Property

    Public Overridable Property NumSet_CatSet() As Short
        Get
            Return Me._NumSet_CatSet
        End Get
        Set
            Me._NumSet_CatSet = Value
        End Set
    End Property

    Public Overridable Property NumContEmpree_CatSet() As String
        Get
            Return Me._NumContEmpree_CatSet
        End Get
        Set
            Me._NumContEmpree_CatSet = Value
        End Set
    End Property

    Public Overridable Property CodEmpree_Set() As String
        Get
            Return Me._CodEmpree_Set
        End Get
        Set
            Me._CodEmpree_Set = Value
        End Set
    End Property

    Public Overridable Property Emp_CatSet() As Short
        Get
            Return Me._Emp_CatSet
        End Get
        Set
            Me._Emp_CatSet = Value
        End Set
    End Property

    Public Overridable Property CalcViab_CatSet() As Byte
        Get
            Return Me._CalcViab_CatSet
        End Get
        Set
            Me._CalcViab_CatSet = Value
        End Set
    End Property

    Public Overridable Property Porc_CatSet() As Double
        Get
            Return Me._Porc_CatSet
        End Get
        Set
            Me._Porc_CatSet = Value
        End Set
    End Property

    Public Overridable Property Anexos_CatSet() As Byte
        Get
            ' Nullable.Value raises InvalidOperationException when the field holds no value, which
            ' is the state after the parameterless constructor until Anexos_CatSet is assigned.
            Return Me._Anexos_CatSet.Value
        End Get
        Set
            Me._Anexos_CatSet = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_CatSet() As String
        Get
            Return Me._UsrAlt_CatSet
        End Get
        Set
            Me._UsrAlt_CatSet = Value
        End Set
    End Property

    Public Overridable Property DtAlt_CatSet() As Date
        Get
            Return Me._DtAlt_CatSet
        End Get
        Set
            Me._DtAlt_CatSet = Value
        End Set
    End Property

    Public Overridable Property CalcPerm_CatSet() As Boolean
        Get
            Return Me._CalcPerm_CatSet
        End Get
        Set
            Me._CalcPerm_CatSet = Value
        End Set
    End Property

    Public Overridable Property Custo_CatSet() As String
        Get
            Return Me._Custo_CatSet
        End Get
        Set
            Me._Custo_CatSet = Value
        End Set
    End Property

    Public Overridable Property Tipo_CatSet() As Byte
        Get
            ' As with Anexos_CatSet, an object that never had Tipo_CatSet assigned throws here
            ' instead of returning 0.
            Return Me._Tipo_CatSet.Value
        End Get
        Set
            Me._Tipo_CatSet = Value
        End Set
    End Property

    Public Overridable Property DistrProporcional_CatSet() As Boolean
        Get
            ' There is no False fallback: an unset field makes this Boolean getter raise
            ' InvalidOperationException.
            Return Me._DistrProporcional_CatSet.Value
        End Get
        Set
            Me._DistrProporcional_CatSet = Value
        End Set
    End Property

    Public Overridable Property VGV_CatSet() As Boolean
        Get
            Return Me._VGV_CatSet
        End Get
        Set
            Me._VGV_CatSet = Value
        End Set
    End Property

    ''' <summary>
    ''' A class-level Dim is Private and per instance, so each CategSetInfo keeps its own cached
    ''' column-names object and instances never share one.
    ''' </summary>
    Dim _columnNamesCache As _CategSet.CategSetColumnNames
    ''' <summary>
    ''' Creates the column-names object on the first call only; every later call on the same
    ''' instance returns that same reference.
    ''' </summary>
    Public Function ColumnNames() As _CategSet.CategSetColumnNames
        If _columnNamesCache Is Nothing Then
            _columnNamesCache = New _CategSet.CategSetColumnNames
        End If
        Return _columnNamesCache
    End Function
End Class
