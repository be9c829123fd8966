''' <summary>
''' Stores six key values, five *_es fields plus Num_prpg, as auto-properties for COM and .NET
''' callers. Values can be supplied through the full constructor or set one by one. ColumnNames
''' returns a column-names object that is created lazily and cached for each instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class EntSaiEmpAplicPropostaRecebePgtoInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Sets all six values through the overridable properties, so overrides in derived classes run
    ''' during construction.
    ''' </summary>
    Public Sub New (ByVal Empresa_es AS Int16,  _
        ByVal Banco_es AS Int16,  _
        ByVal Conta_es AS String,  _
        ByVal Num_es AS Int32,  _
        ByVal EntSai_es AS Byte,  _
        ByVal Num_prpg AS Int64)
        Me.Empresa_es = Empresa_es
        Me.Banco_es = Banco_es
        Me.Conta_es = Conta_es
        Me.Num_es = Num_es
        Me.EntSai_es = EntSai_es
        Me.Num_prpg = Num_prpg
    End sub

    Public sub New ()
    End sub

    Public Overridable Property Empresa_es As Int16

    Public Overridable Property Banco_es As Int16

    Public Overridable Property Conta_es As String

    Public Overridable Property Num_es As Int32

    Public Overridable Property EntSai_es As Byte

    ''' <summary>
    ''' The only Int64 value in this class, so it accepts numbers beyond the Int32 range used by
    ''' Num_es.
    ''' </summary>
    public Overridable Property Num_prpg As Int64


    Public Function ColumnNames as _EntSaiEmpAplicPropostaRecebePgto.EntSaiEmpAplicPropostaRecebePgtoColumnNames
        ' The first call on an instance creates the object, and later calls return that same
        ' object.
        Static nomesColunas As _EntSaiEmpAplicPropostaRecebePgto.EntSaiEmpAplicPropostaRecebePgtoColumnNames
        If nomesColunas is Nothing then
            nomesColunas = new _EntSaiEmpAplicPropostaRecebePgto.EntSaiEmpAplicPropostaRecebePgtoColumnNames
        End if

        return nomesColunas
    End Function

End Class
