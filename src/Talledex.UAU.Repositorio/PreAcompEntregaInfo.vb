' Holds one record's values as a plain data object with no validation or conversion. Each column
' has a protected backing field and an overridable property that only reads or writes that field.
' An object is filled either property by property after the empty constructor, or all at once
' through the full constructor, which sends every argument through those same properties.
' ColumnNames returns a column-name object that each instance creates on first request and reuses
' afterwards.
Imports Talledex.UAU.DAL
Imports System
Imports Talledex.UAU.DAL.DALCore

''' <summary>
''' AutoDual has COM generate a dual class interface for this type, so COM clients can bind to its
''' public members early or late. Adding, removing or reordering public members changes that
''' interface's layout for those clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class PreAcompEntregaInfo
Inherits Info

#Region " Atributos da Tabela "
''' <summary>
''' The backing fields are Protected, so a derived class can read and write them directly without
''' going through the overridable properties.
''' </summary>
Protected _Num_pae        As System.Int32 
Protected _Empresa_pae        As System.Int16 
Protected _Obra_pae        As System.String 
Protected _NumProc_pae        As System.Int32 
Protected _ChaveNFe_pae        As System.String 
Protected _ChaveNfeFrete_pae        As System.String 
Protected _CodigoBarra_pae        As System.String 
Protected _CodigoBarraFrete_pae        As System.String 
Protected _UsrCad_pae        As System.String 
Protected _DataCad_pae        As System.DateTime 
Protected _UsrAlt_pae        As System.String 
''' <summary>
''' This is the only nullable field in the class. It stays without a value after the empty
''' constructor until the DataAlt_pae property is assigned.
''' </summary>
Protected _DataAlt_pae        As System.DateTime? 
Protected _Status_pae        As System.Byte 
#End Region

    ''' <summary>
    ''' Leaves every field at its type default: numbers are 0, strings are Nothing, DataCad_pae is
    ''' DateTime.MinValue, and _DataAlt_pae has no value.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' DataAlt_pae is taken here as a non-nullable DateTime, so this class's own setter always
    ''' stores a value and the object cannot be built with a missing change date.
    ''' </summary>
    Public Sub New (ByVal Num_pae As System.Int32, _
ByVal Empresa_pae As System.Int16, _
ByVal Obra_pae As System.String, _
ByVal NumProc_pae As System.Int32, _
ByVal ChaveNFe_pae As System.String, _
ByVal ChaveNfeFrete_pae As System.String, _
ByVal CodigoBarra_pae As System.String, _
ByVal CodigoBarraFrete_pae As System.String, _
ByVal UsrCad_pae As System.String, _
ByVal DataCad_pae As System.DateTime, _
ByVal UsrAlt_pae As System.String, _
ByVal DataAlt_pae As System.DateTime, _
ByVal Status_pae As System.Byte )
        ' The assignments go through the Overridable properties instead of the fields. A subclass
        ' that overrides a setter therefore has it run inside this constructor, before the
        ' subclass's own constructor body has run.
        Me.Num_pae = Num_pae
        Me.Empresa_pae = Empresa_pae
        Me.Obra_pae = Obra_pae
        Me.NumProc_pae = NumProc_pae
        Me.ChaveNFe_pae = ChaveNFe_pae
        Me.ChaveNfeFrete_pae = ChaveNfeFrete_pae
        Me.CodigoBarra_pae = CodigoBarra_pae
        Me.CodigoBarraFrete_pae = CodigoBarraFrete_pae
        Me.UsrCad_pae = UsrCad_pae
        Me.DataCad_pae = DataCad_pae
        Me.UsrAlt_pae = UsrAlt_pae
        Me.DataAlt_pae = DataAlt_pae
        Me.Status_pae = Status_pae
    End Sub

#Region "Propriedades da Tabela "
    Public Overridable Property Num_pae() As System.Int32
     Get
            Return _Num_pae
     End Get
     Set(ByVal value As System.Int32)
            _Num_pae = value
     End Set
    End Property


    Public Overridable Property Empresa_pae() As System.Int16
     Get
            Return _Empresa_pae
     End Get
     Set(ByVal value As System.Int16)
            _Empresa_pae = value
     End Set
    End Property


    Public Overridable Property Obra_pae() As System.String
     Get
            Return _Obra_pae
     End Get
     Set(ByVal value As System.String)
            _Obra_pae = value
     End Set
    End Property


    Public Overridable Property NumProc_pae() As System.Int32
     Get
            Return _NumProc_pae
     End Get
     Set(ByVal value As System.Int32)
            _NumProc_pae = value
     End Set
    End Property


    Public Overridable Property ChaveNFe_pae() As System.String
     Get
            Return _ChaveNFe_pae
     End Get
     Set(ByVal value As System.String)
            _ChaveNFe_pae = value
     End Set
    End Property


    Public Overridable Property ChaveNfeFrete_pae() As System.String
     Get
            Return _ChaveNfeFrete_pae
     End Get
     Set(ByVal value As System.String)
            _ChaveNfeFrete_pae = value
     End Set
    End Property


    Public Overridable Property CodigoBarra_pae() As System.String
     Get
            Return _CodigoBarra_pae
     End Get
     Set(ByVal value As System.String)
            _CodigoBarra_pae = value
     End Set
    End Property


    Public Overridable Property CodigoBarraFrete_pae() As System.String
     Get
            Return _CodigoBarraFrete_pae
     End Get
     Set(ByVal value As System.String)
            _CodigoBarraFrete_pae = value
     End Set
    End Property


    Public Overridable Property UsrCad_pae() As System.String
     Get
            Return _UsrCad_pae
     End Get
     Set(ByVal value As System.String)
            _UsrCad_pae = value
     End Set
    End Property


    Public Overridable Property DataCad_pae() As System.DateTime
     Get
            Return _DataCad_pae
     End Get
     Set(ByVal value As System.DateTime)
            _DataCad_pae = value
     End Set
    End Property


    Public Overridable Property UsrAlt_pae() As System.String
     Get
            Return _UsrAlt_pae
     End Get
     Set(ByVal value As System.String)
            _UsrAlt_pae = value
     End Set
    End Property


    ''' <summary>
    ''' If no value has been set, for example after the empty constructor, .Value throws
    ''' InvalidOperationException. This property also offers no way to return the field to having no
    ''' value.
    ''' </summary>
    Public Overridable Property DataAlt_pae() As System.DateTime
     Get
            Return _DataAlt_pae.Value
     End Get
     Set(ByVal value As System.DateTime)
            _DataAlt_pae = value
     End Set
    End Property


    Public Overridable Property Status_pae() As System.Byte
     Get
            Return _Status_pae
     End Get
     Set(ByVal value As System.Byte)
            _Status_pae = value
     End Set
    End Property

#End Region 'Propriedades da Tabela

    ''' <summary>
    ''' Holds the cached column-name object, which stays Nothing until ColumnNames is first called.
    ''' </summary>
    Private _ColumnNames As _PreAcompEntrega.PreAcompEntregaColumnNames

    ''' <summary>
    ''' The first call creates the object, and later calls on the same instance return that same
    ''' reference. The Nothing check and the assignment are not synchronised, so two threads making
    ''' the first call at once may each create an object.
    ''' </summary>
    Public Function ColumnNames() As _PreAcompEntrega.PreAcompEntregaColumnNames
        If (_ColumnNames Is Nothing) Then
            _ColumnNames = New _PreAcompEntrega.PreAcompEntregaColumnNames
        End If
        Return _ColumnNames
    End Function

End Class
