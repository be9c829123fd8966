' XmlSerializer mapping for one Empresas record, with each public property written as an
' unqualified element named after it. Seven properties keep their values in Nullable backing
' fields: Anexos, NumCid, OptSimples, QtdeSocio, IncentivadorCultural, DataSimples and
' CodPesContabilista. The rest are auto-properties that fall back to Nothing or zero. Each of the
' seven must be assigned before it is read, and XmlSerializer reads them while writing. Assignment
' happens either in code or when the property's element is present during deserialization.
Imports System.Xml
Imports System.Xml.Serialization


Namespace ClassesXML.ReimpressaoBoletoOffline
    Public Class EmpresasXML

        ''' <summary>
        ''' Nothing here means unassigned. Each matching getter returns .Value, which throws
        ''' InvalidOperationException while its field is Nothing, so an EmpresasXML with any of
        ''' these unset cannot be serialized.
        ''' </summary>
        Private _Anexos As Byte?
        Private _NumCid As Int32?
        Private _OptSimples As Byte?
        Private _QtdeSocio As Byte?
        Private _IncentivadorCultural As Boolean?
        Private _DataSimples As Date?
        Private _CodPesContabilista As Integer?

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Codigo As Int16

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Descricao As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property CGC As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property IE As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Endereco As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Setor As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Cidade As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property UF As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property CEP As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Fone As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Fax As String

        ''' <summary>
        ''' RedIcms is a plain Double, so an absent element reads as 0, the same as an explicit 0.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property RedIcms As Double
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property IpiIsenta As Byte

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property AtInat As Byte

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property CodEmpresaNet As String

        ''' <summary>
        ''' Setting any value, including 0, marks the field assigned, and only a never-set property
        ''' throws on read.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Anexos As Byte
            Get
                Return _Anexos.Value
            End Get
            Set(value As Byte)
                _Anexos = value
            End Set
        End Property


        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property InscricaoMunicipal As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property EmpresaFolha As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property NumCid As Int32
            Get
                Return _NumCid.Value
            End Get
            Set(value As Int32)
                _NumCid = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Email As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property TipoInscricao As Byte

        ''' <summary>
        ''' [String] is the escaped keyword form and is the same String type as the other text
        ''' properties.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property NumEnd As [String]

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property OptSimples As Byte
            Get
                Return _OptSimples.Value
            End Get
            Set(value As Byte)
                _OptSimples = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property QtdeSocio As Byte
            Get
                Return _QtdeSocio.Value
            End Get
            Set(value As Byte)
                _QtdeSocio = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property DDDFone As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property DDDFax As String

        ''' <summary>
        ''' Written as xs:boolean, true or false. Unlike a plain Boolean, an absent element leaves
        ''' this unassigned instead of False, so a later read throws.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property IncentivadorCultural As Boolean
            Get
                Return _IncentivadorCultural.Value
            End Get
            Set(value As Boolean)
                _IncentivadorCultural = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property CodIdxCorrPat As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property CodIdxIndPat As String

        ''' <summary>
        ''' DataType date serializes DataSimples as an xs:date in yyyy-MM-dd form, dropping any time
        ''' of day.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataSimples As Date
            Get
                Return _DataSimples.Value
            End Get
            Set(value As Date)
                _DataSimples = value
            End Set
        End Property

        ''' <summary>
        ''' A missing CodPesContabilista element during deserialization leaves the field Nothing, so
        ''' this getter throws on the next read or serialization.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property CodPesContabilista As Integer
            Get
                Return _CodPesContabilista.Value
            End Get
            Set(value As Integer)
                _CodPesContabilista = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property InsNIRE As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property InsSuframa As String

    End Class
End Namespace
