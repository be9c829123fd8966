' Holds one Extrato record as a property bag over twelve fields, each read and written through a
' plain Overridable property. The full constructor takes one plain-typed argument per field and
' passes it through the matching property, so an instance built that way has every field filled.
' Four fields are Nullable and their getters read .Value. After the empty constructor, those four
' must be set before they are read. ColumnNames creates one ExtratoColumnNames object per instance
' on first use.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports _Extrato

''' <summary>
''' AutoDual exposes the public members to COM through a generated dual interface whose layout
''' follows member order.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ExtratoInfo
    Inherits Info

    #Region "Atributos"
    private _Empresa_doc As Int16
    private _Banco_doc As Int16
    private _Conta_doc As String
    private _Numero_doc As String
    private _Data_doc As DateTime
    private _Tipo_doc As Byte
    private _Descricao_doc As String
    ''' <summary>
    ''' Valor_doc, Status_doc, Anexos_Doc and DataCad_doc, starting here, are Nullable and start
    ''' empty after New().
    ''' </summary>
    private _Valor_doc As Nullable(Of Double)
    private _Status_doc As Nullable(Of Byte)
    private _Anexos_Doc As Nullable(Of Byte)
    private _UsrCad_doc As String
    private _DataCad_doc As Nullable(Of DateTime)

    #End Region ' Atributos

    ''' <summary>
    ''' Leaves the four Nullable fields empty, so their getters throw until each one is set.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Every parameter is a plain type, so this constructor fills all twelve fields, including the
    ''' Nullable ones.
    ''' </summary>
    Public Sub New ( _
                    ByVal Empresa_doc As Int16, _
                    ByVal Banco_doc As Int16, _
                    ByVal Conta_doc As String, _
                    ByVal Numero_doc As String, _
                    ByVal Data_doc As DateTime, _
                    ByVal Tipo_doc As Byte, _
                    ByVal Descricao_doc As String, _
                    ByVal Valor_doc As Double, _
                    ByVal Status_doc As Byte, _
                    ByVal Anexos_Doc As Byte, _
                    ByVal UsrCad_doc As String, _
                    ByVal DataCad_doc As DateTime _
                    )
        ' Me. routes each argument through its Overridable property setter rather than writing the
        ' field directly.
        Me.Empresa_doc = Empresa_doc
        Me.Banco_doc = Banco_doc
        Me.Conta_doc = Conta_doc
        Me.Numero_doc = Numero_doc
        Me.Data_doc = Data_doc
        Me.Tipo_doc = Tipo_doc
        Me.Descricao_doc = Descricao_doc
        Me.Valor_doc = Valor_doc
        Me.Status_doc = Status_doc
        Me.Anexos_Doc = Anexos_Doc
        Me.UsrCad_doc = UsrCad_doc
        Me.DataCad_doc = DataCad_doc

    End Sub

    #Region "Propriedades"
    Public Overridable Property Empresa_doc As Int16
        Get
            Return Me._Empresa_doc
        End Get
        Set
            Me._Empresa_doc = Value
        End Set
    End Property

    Public Overridable Property Banco_doc As Int16
        Get
            Return Me._Banco_doc
        End Get
        Set
            Me._Banco_doc = Value
        End Set
    End Property

    Public Overridable Property Conta_doc As String
        Get
            Return Me._Conta_doc
        End Get
        Set
            Me._Conta_doc = Value
        End Set
    End Property

    Public Overridable Property Numero_doc As String
        Get
            Return Me._Numero_doc
        End Get
        Set
            Me._Numero_doc = Value
        End Set
    End Property

    Public Overridable Property Data_doc As DateTime
        Get
            Return Me._Data_doc
        End Get
        Set
            Me._Data_doc = Value
        End Set
    End Property

    Public Overridable Property Tipo_doc As Byte
        Get
            Return Me._Tipo_doc
        End Get
        Set
            Me._Tipo_doc = Value
        End Set
    End Property

    Public Overridable Property Descricao_doc As String
        Get
            Return Me._Descricao_doc
        End Get
        Set
            Me._Descricao_doc = Value
        End Set
    End Property

    Public Overridable Property Valor_doc As Double
        Get
            ' Reads .Value. Reading before a set on an instance from New() throws
            ' InvalidOperationException; after setting 0, it returns 0.
            Return Me._Valor_doc.Value
        End Get
        Set
            Me._Valor_doc = Value
        End Set
    End Property

    Public Overridable Property Status_doc As Byte
        Get
            Return Me._Status_doc.Value
        End Get
        Set
            Me._Status_doc = Value
        End Set
    End Property

    Public Overridable Property Anexos_Doc As Byte
        Get
            Return Me._Anexos_Doc.Value
        End Get
        Set
            Me._Anexos_Doc = Value
        End Set
    End Property

    Public Overridable Property UsrCad_doc As String
        Get
            Return Me._UsrCad_doc
        End Get
        Set
            Me._UsrCad_doc = Value
        End Set
    End Property

    Public Overridable Property DataCad_doc As DateTime
        Get
            ' Follows the same pattern as Valor_doc: DataCad_doc must hold a value before this
            ' getter is read.
            Return Me._DataCad_doc.Value
        End Get
        Set
            ' The DateTime widens to Nullable, so once set, the field stays filled.
            Me._DataCad_doc = Value
        End Set
    End Property

    #End Region ' Propriedades

    #Region "Colunas"
    ' Singleton para ter acesso à coleção de colunas (para o uso de letra)
    Dim Colunas As ExtratoColumnNames
    ' Construtor do singleton
    Public Function ColumnNames() As ExtratoColumnNames
        ' The first call builds the ExtratoColumnNames object, and later calls on this instance
        ' return it.
        If Colunas Is Nothing Then
            Colunas = New ExtratoColumnNames
        End If
        Return (Colunas)
    End Function 'ExtratoColumnNames

    #End Region ' Colunas

End Class
