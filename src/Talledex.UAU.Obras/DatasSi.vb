''' <summary>
''' One planning entry to be changed, keyed by company, obra, insumo and month; COM cannot carry
''' lists, so each entry travels as its own object.
''' </summary>
<ComClass()>
Public Class DatasSi

#Region "COMClass"

    ''' <summary>
    ''' COM needs this parameterless public constructor to create the object.
    ''' </summary>
    Sub New()
    End Sub
#End Region


#Region "Datas dos Planejamentos que Necessitam ser Alteradas"

    'Como Listas não são suportadas em COM, deve usa-las apenas Internamente, porem no externo, trasferir para um Datasset (facil comversão para o PHB) e na outra ponta converter novamente.
    'Funções (Métodos) Listar DatasSi => Qual Datasset


    Private empresaPLDataSi As Integer
    ''' <summary>
    ''' PreencheDatasSi fills this from an Int16, so values set there stay within -32768 to 32767.
    ''' </summary>
    Public Property EmpresaDataSi As Integer
        Get
            ' Informação passada pelo form de chamada dos métodos
            Return empresaPLDataSi
        End Get
        Set(value As Integer)
            empresaPLDataSi = value
        End Set
    End Property

    Private obraPLDataSi As String
    Public Property ObraDataSi As String
        Get
            'Retorno Codigo da Obra
            Return obraPLDataSi
        End Get
        Set(value As String)
            obraPLDataSi = value
        End Set
    End Property

    Private insumoPLDataSi As String
    Public Property InsumoDataSi As String
        Get
            Return insumoPLDataSi
        End Get
        Set(value As String)
            insumoPLDataSi = value
        End Set
    End Property

    ''' <summary>
    ''' Reads as Date.MinValue, 1/1/0001, until a month is assigned.
    ''' </summary>
    Private mesPLDataSi As Date
    Public Property MesDataSi As Date
        Get
            Return mesPLDataSi
        End Get
        Set(value As Date)
            mesPLDataSi = value
        End Set
    End Property


#End Region
End Class
