''' <summary>
''' Represents one record with eleven values that joins an entry or exit to another one, exposed to
''' COM through a dual interface. Ten values are auto-properties. DataCad_esl alone is backed by a
''' Nullable field and must be set before it can be read. ColumnNames lazily builds and caches a
''' column-names object for each instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class EntSaiEmpAplicLinkInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Empty until DataCad_esl is assigned. The full constructor always assigns it, but the empty
    ''' constructor does not.
    ''' </summary>
    Private _DataCad_esl As Nullable(Of DateTime)

    ''' <summary>
    ''' The parameters come in two parallel groups, the *Link_esl values followed by their
    ''' unprefixed counterparts. The order must match at each call site because several neighbouring
    ''' parameters share a type.
    ''' </summary>
    Public Sub New (ByVal EmpresaLink_esl AS Int16,  _
        ByVal BancoLink_esl AS Int16,  _
        ByVal ContaLink_esl AS String,  _
        ByVal NumLink_esl AS Int32,  _
        ByVal EntSaiLink_esl AS Byte,  _
        ByVal Banco_esl AS Int16,  _
        ByVal Conta_esl AS String,  _
        ByVal Num_esl AS Int32,  _
        ByVal EntSai_esl AS Byte,  _
        ByVal UsrCad_esl AS String,  _
        ByVal DataCad_esl AS DateTime)
        Me.EmpresaLink_esl = EmpresaLink_esl
        Me.BancoLink_esl = BancoLink_esl
        Me.ContaLink_esl = ContaLink_esl
        Me.NumLink_esl = NumLink_esl
        Me.EntSaiLink_esl = EntSaiLink_esl
        Me.Banco_esl = Banco_esl
        Me.Conta_esl = Conta_esl
        Me.Num_esl = Num_esl
        Me.EntSai_esl = EntSai_esl
        Me.UsrCad_esl = UsrCad_esl
        Me.DataCad_esl = DataCad_esl
    End sub

    Public sub New ()
    End sub

    Public Overridable Property EmpresaLink_esl As Int16

    Public Overridable Property BancoLink_esl As Int16

    Public Overridable Property ContaLink_esl As String

    Public Overridable Property NumLink_esl As Int32

    Public Overridable Property EntSaiLink_esl As Byte

    Public Overridable Property Banco_esl As Int16

    Public Overridable Property Conta_esl As String

    Public Overridable Property Num_esl As Int32

    Public Overridable Property EntSai_esl As Byte

    Public Overridable Property UsrCad_esl As String

    public Overridable Property DataCad_esl As DateTime
        Get
            ' Reading this after the empty constructor and before a set throws
            ' InvalidOperationException from Nullable.Value.
            Return _DataCad_esl.Value
        End Get
        Set(ByVal value As DateTime)
            _DataCad_esl = New Nullable(Of DateTime)(value)
        End Set
    End Property


    Public Function ColumnNames as _EntSaiEmpAplicLink.EntSaiEmpAplicLinkColumnNames
        ' A Static local in an instance method, so each object creates its own column-names object
        ' on the first call and reuses it afterwards.
        Static nomesColunas As _EntSaiEmpAplicLink.EntSaiEmpAplicLinkColumnNames
        If nomesColunas is Nothing then
            nomesColunas = new _EntSaiEmpAplicLink.EntSaiEmpAplicLinkColumnNames
        End if

        return nomesColunas
    End Function

End Class
