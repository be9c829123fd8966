''' <summary>
''' Carries one record of five values as a COM-visible object. Four values are auto-properties.
''' Anexos_Treina sits behind a Nullable Byte and has to be set before it can be read. ColumnNames
''' lazily creates and caches a column-names object for each instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class EnvolvidosTreinamentoInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Empty after the empty constructor, so reading Anexos_Treina then throws
    ''' InvalidOperationException.
    ''' </summary>
    Private _Anexos_Treina As Nullable(Of Byte)

    ''' <summary>
    ''' Anexos_Treina is a non-nullable Byte here, so after this constructor its getter always has a
    ''' value, even when that value is 0.
    ''' </summary>
    Public Sub New (ByVal Numero_Treina AS Int32, _
    ByVal CodigoPes_Treina AS Int32, _
    ByVal Obs_treina AS String, _
    ByVal Emp_treina AS Int16, _
    ByVal Anexos_Treina AS Byte)
        Me.Numero_Treina = Numero_Treina
        Me.CodigoPes_Treina = CodigoPes_Treina
        Me.Obs_treina = Obs_treina
        Me.Emp_treina = Emp_treina
        Me.Anexos_Treina = Anexos_Treina
    End sub

    Public sub New ()
    End sub

    Public Overridable Property Numero_Treina As Int32

    Public Overridable Property CodigoPes_Treina As Int32

    Public Overridable Property Obs_treina As String

    Public Overridable Property Emp_treina As Int16

    public Overridable Property Anexos_Treina As Byte
        Get
            ' Nullable.Value throws while nothing has been stored. After Anexos_Treina = 0, it
            ' returns 0.
            Return _Anexos_Treina.Value
        End Get
        Set(ByVal value As Byte)
            _Anexos_Treina = New Nullable(Of Byte)(value)
        End Set
    End Property


    Public Function ColumnNames as _EnvolvidosTreinamento.EnvolvidosTreinamentoColumnNames
        ' Per-instance Static local: created on the first call and returned unchanged after that.
        Static nomesColunas As _EnvolvidosTreinamento.EnvolvidosTreinamentoColumnNames
        If nomesColunas is Nothing then
            nomesColunas = new _EnvolvidosTreinamento.EnvolvidosTreinamentoColumnNames
        End if

        return nomesColunas
    End Function

End Class
