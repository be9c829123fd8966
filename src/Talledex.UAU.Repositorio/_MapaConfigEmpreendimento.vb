' Maps the MapaConfigEmpreendimento table onto an ADO-style recordset entity. Typed and
' string-typed properties read and write columns of the current row, and LoadAll and
' LoadByPrimaryKey fill the recordset with SQL built from QuerySource. For saves, the base class
' asks this class for insert, update and delete commands, which share the parameter order fixed by
' CreateParameters, with the identity key Num_mce appended last. AddNew, Insert, Alter and Delete
' take a MapaConfigEmpreendimentoInfo, run the required-field check first, and copy values between
' the info and the recordset, mirroring NULLs for the nullable columns. The nested Where,
' Aggregate and Join classes create per-column parameters lazily and register them with the base
' Query object, so a caller shapes a query by reading properties before loading.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Declared MustInherit, so only a derived class can be instantiated. Every SQL text built below,
''' and every where-parameter registration, reads the table name from QuerySource, which the
''' constructor sets once. Callers therefore work through a derived entity, while the accessors,
''' command builders and clause helpers here hold all of the column-specific knowledge.
''' </summary>
Public MustInherit Class _MapaConfigEmpreendimento
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column, and each slot starts as Nothing. Each typed property passes
    ''' its slot to GetField together with the matching column name string. The slot and the name
    ''' must stay paired when a column is renamed or added, or a getter and its setter could reach
    ''' different columns.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Both clause objects stay Nothing until the Where or Aggregate property is first read, so an
    ''' entity that never filters or aggregates never creates them. Once created, each lives as long
    ''' as the entity and keeps whatever per-column parameters it has cached until its reset method
    ''' is called.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

    Sub New() 

        ' QuerySource names the table for LoadAll, LoadByPrimaryKey, the insert and delete
        ' commands and the where-parameter registration in TearOffWhereParameter. Changing it here
        ' retargets all of these together. The join tear-offs pass the literal table name in their
        ' own constructor call and do not read this value.
        Me.QuerySource = "MapaConfigEmpreendimento"

    End Sub

''' <summary>
''' Overrides the parameterless base AddNew without adding behaviour. The overload AddNew(info)
''' further down calls MyBase.AddNew directly, so anything added to this override would not run on
''' that path.
''' </summary>
Public Overrides Sub AddNew()
MyBase.AddNew()
End Sub


    Public Function LoadAll() As Boolean

        ' No parameters are needed for a full-table read, so Nothing is handed to LoadFromSql in
        ' place of a dictionary.
        Dim parameters As ListDictionary = Nothing

        ' The table name is concatenated without square brackets here, whereas LoadByPrimaryKey
        ' and the command builders wrap QuerySource in brackets. The Boolean result is whatever
        ' LoadFromSql reports for the text command.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_mce As Int64) As Boolean

        ' The key value travels as a parameter, not as literal text. The dictionary maps the
        ' Num_mce parameter object to the value, and CriaDeclaracaoParametros turns that
        ' dictionary into declaration text placed in front of the SELECT.
        Dim parameters As ListDictionary = New ListDictionary()
        ' wheres stays an empty string, so everything after WHERE comes from GetWherePrimaryKey,
        ' which is appended only when LoadFromSql is called.
        Dim wheres As String = ""

        parameters.Add(_MapaConfigEmpreendimento.Parameters.Num_mce, Num_mce)

Dim db As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
' After this line db holds the parameter declaration followed by SELECT * FROM
' [MapaConfigEmpreendimento] WHERE with nothing after the keyword. It becomes a complete statement
' only once the primary-key condition is concatenated on the return line.
db &= ("SELECT * FROM [" &  Me.QuerySource &  "] WHERE " & wheres)

        ' The condition text comes from the base class. It has to refer to the same key that was
        ' declared above, because the value reaches the server only through the @Num_mce
        ' declaration built from the parameters dictionary.
        Dim pk As String = Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(db & pk, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    Public Function ColumnNamesCOM() As MapaConfigEmpreendimentoColumnNames
        ' A Static local inside an instance method is kept per entity instance in Visual Basic.
        ' Each entity therefore creates one column-names object on its first call and returns that
        ' same object on every later call.
        Static objColumnNames As MapaConfigEmpreendimentoColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New MapaConfigEmpreendimentoColumnNames()
        End If
        Return objColumnNames
    End Function

#Region "Entendendo as Propriedades Geradas"
#Region "Num_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.Num_mce].
''' </summary>
Public Overridable Property Num_mce() As Int64
Get
' Num_mce is the Int64 identity key, sent as BigInt. AddNew(info) never copies it from the info,
' and GetInsertCommand leaves it out of the column list and turns it into an output parameter.
' GetInfoData does copy it, so after a save the caller reads the database-assigned key through
' this property or through the info.
Return MyBase.GetLong(MyBase.GetField(fields.Num_mce, "Num_mce"))
End Get

Set(ByVal Value As Int64)
' Setters write through the same GetField slot and column name as their getter. The Delete
' overloads and FindByPrimaryKey look rows up by this value, so changing it on a loaded row
' changes which row later key lookups match.
MyBase.SetLong(MyBase.GetField(fields.Num_mce, "Num_mce"), Value)
End Set

End Property
#End Region

#Region "NumMapa_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.NumMapa_mce].
''' </summary>
Public Overridable Property NumMapa_mce() As Int32
Get
' NumMapa_mce is an Int32 column, sent as Int. AddNew(info) and GetInfoData copy it with no
' IsColumnNull guard, so a value passes through this getter and setter even when the column is
' NULL.
Return MyBase.GetInteger(MyBase.GetField(fields.NumMapa_mce, "NumMapa_mce"))
End Get

Set(ByVal Value As Int32)
' SetInteger receives the same slot and name pair as the getter above. If either accessor's pair
' drifts from the other, reads and writes would touch different columns without any error.
MyBase.SetInteger(MyBase.GetField(fields.NumMapa_mce, "NumMapa_mce"), Value)
End Set

End Property
#End Region

#Region "CnsCartorio_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.CnsCartorio_mce].
''' </summary>
Public Overridable Property CnsCartorio_mce() As String
Get
' CnsCartorio_mce is a string sent as VarChar with size 6. ValidaDadosNotNull rejects an info
' whose value is Nothing, but an empty string passes that check. AddNew(info) and GetInfoData copy
' the value unguarded.
Return MyBase.GetString(MyBase.GetField(fields.CnsCartorio_mce, "CnsCartorio_mce"))
End Get

Set(ByVal Value As String)
MyBase.SetString(MyBase.GetField(fields.CnsCartorio_mce, "CnsCartorio_mce"), Value)
End Set

End Property
#End Region

#Region "NumMatriculaImob_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.NumMatriculaImob_mce].
''' </summary>
Public Overridable Property NumMatriculaImob_mce() As String
Get
' NumMatriculaImob_mce is a required string sent as VarChar with size 7. Like CnsCartorio_mce, it
' is checked for Nothing before any insert, alter or AddNew, and it is copied both ways without a
' NULL guard.
Return MyBase.GetString(MyBase.GetField(fields.NumMatriculaImob_mce, "NumMatriculaImob_mce"))
End Get

Set(ByVal Value As String)
MyBase.SetString(MyBase.GetField(fields.NumMatriculaImob_mce, "NumMatriculaImob_mce"), Value)
End Set

End Property
#End Region

#Region "CodUso_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.CodUso_mce].
''' </summary>
Public Overridable Property CodUso_mce() As Byte
Get
' CodUso_mce is a Byte mapped to TinyInt. Both types span 0 to 255, so values move between the
' property and the column without narrowing. AddNew(info) and GetInfoData copy it unconditionally.
Return MyBase.GetByte(MyBase.GetField(fields.CodUso_mce, "CodUso_mce"))
End Get

Set(ByVal Value As Byte)
MyBase.SetByte(MyBase.GetField(fields.CodUso_mce, "CodUso_mce"), Value)
End Set

End Property
#End Region

#Region "TipoImplantacao_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.TipoImplantacao_mce].
''' </summary>
Public Overridable Property TipoImplantacao_mce() As Byte
Get
' TipoImplantacao_mce is another Byte column sent as TinyInt. It follows the same unguarded copy
' as CodUso_mce in AddNew(info) and GetInfoData.
Return MyBase.GetByte(MyBase.GetField(fields.TipoImplantacao_mce, "TipoImplantacao_mce"))
End Get

Set(ByVal Value As Byte)
MyBase.SetByte(MyBase.GetField(fields.TipoImplantacao_mce, "TipoImplantacao_mce"), Value)
End Set

End Property
#End Region

#Region "RegistroIncorporacao_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.RegistroIncorporacao_mce].
''' </summary>
Public Overridable Property RegistroIncorporacao_mce() As Byte
Get
' RegistroIncorporacao_mce is a Byte column sent as TinyInt. In AddNew(info) it is the last of the
' unguarded assignments before the first column that gets a NULL check.
Return MyBase.GetByte(MyBase.GetField(fields.RegistroIncorporacao_mce, "RegistroIncorporacao_mce"))
End Get

Set(ByVal Value As Byte)
MyBase.SetByte(MyBase.GetField(fields.RegistroIncorporacao_mce, "RegistroIncorporacao_mce"), Value)
End Set

End Property
#End Region

#Region "AverbacaoRegistro_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.AverbacaoRegistro_mce].
''' </summary>
Public Overridable Property AverbacaoRegistro_mce() As String
Get
' AverbacaoRegistro_mce is a nullable VarChar(255) string. AddNew(info) mirrors a NULL in the info
' with SetColumnNull instead of copying, and GetInfoData assigns the info only when the row holds
' a value.
Return MyBase.GetString(MyBase.GetField(fields.AverbacaoRegistro_mce, "AverbacaoRegistro_mce"))
End Get

Set(ByVal Value As String)
MyBase.SetString(MyBase.GetField(fields.AverbacaoRegistro_mce, "AverbacaoRegistro_mce"), Value)
End Set

End Property
#End Region

#Region "DataRegistro_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.DataRegistro_mce].
''' </summary>
Public Overridable Property DataRegistro_mce() As System.DateTime
Get
' DataRegistro_mce is a DateTime sent as the SQL DateTime type. It is one of the two date columns
' that AddNew(info) and GetInfoData guard with IsColumnNull, so a missing date stays NULL instead
' of becoming a default date.
Return MyBase.GetDateTime(MyBase.GetField(fields.DataRegistro_mce, "DataRegistro_mce"))
End Get

Set(ByVal Value As System.DateTime)
MyBase.SetDateTime(MyBase.GetField(fields.DataRegistro_mce, "DataRegistro_mce"), Value)
End Set

End Property
#End Region

#Region "UrlLocalizacao_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.UrlLocalizacao_mce].
''' </summary>
Public Overridable Property UrlLocalizacao_mce() As String
Get
' UrlLocalizacao_mce is a nullable VarChar(255) string. It is handled with the same IsColumnNull
' guards as AverbacaoRegistro_mce in both copy directions.
Return MyBase.GetString(MyBase.GetField(fields.UrlLocalizacao_mce, "UrlLocalizacao_mce"))
End Get

Set(ByVal Value As String)
MyBase.SetString(MyBase.GetField(fields.UrlLocalizacao_mce, "UrlLocalizacao_mce"), Value)
End Set

End Property
#End Region

#Region "UrlSiteEmpreendimento_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.UrlSiteEmpreendimento_mce].
''' </summary>
Public Overridable Property UrlSiteEmpreendimento_mce() As String
Get
' UrlSiteEmpreendimento_mce is a nullable VarChar(255) string. It is guarded against NULL in
' AddNew(info) and in GetInfoData.
Return MyBase.GetString(MyBase.GetField(fields.UrlSiteEmpreendimento_mce, "UrlSiteEmpreendimento_mce"))
End Get

Set(ByVal Value As String)
MyBase.SetString(MyBase.GetField(fields.UrlSiteEmpreendimento_mce, "UrlSiteEmpreendimento_mce"), Value)
End Set

End Property
#End Region

#Region "DescEmpreendimento_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.DescEmpreendimento_mce].
''' </summary>
Public Overridable Property DescEmpreendimento_mce() As String
Get
' DescEmpreendimento_mce is a nullable VarChar(255) string. It is the last guarded column before
' the unguarded Byte PatrimonioAfetacao_mce in both copy methods.
Return MyBase.GetString(MyBase.GetField(fields.DescEmpreendimento_mce, "DescEmpreendimento_mce"))
End Get

Set(ByVal Value As String)
MyBase.SetString(MyBase.GetField(fields.DescEmpreendimento_mce, "DescEmpreendimento_mce"), Value)
End Set

End Property
#End Region

#Region "PatrimonioAfetacao_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.PatrimonioAfetacao_mce].
''' </summary>
Public Overridable Property PatrimonioAfetacao_mce() As Byte
Get
' PatrimonioAfetacao_mce is a Byte sent as TinyInt. It is copied unconditionally, although it sits
' between guarded string columns in AddNew(info) and GetInfoData.
Return MyBase.GetByte(MyBase.GetField(fields.PatrimonioAfetacao_mce, "PatrimonioAfetacao_mce"))
End Get

Set(ByVal Value As Byte)
MyBase.SetByte(MyBase.GetField(fields.PatrimonioAfetacao_mce, "PatrimonioAfetacao_mce"), Value)
End Set

End Property
#End Region

#Region "Averbacao_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.Averbacao_mce].
''' </summary>
Public Overridable Property Averbacao_mce() As String
Get
' Averbacao_mce is a nullable VarChar(255) string. It is a separate column from
' AverbacaoRegistro_mce, with its own parameter and its own IsColumnNull guard in both copy
' methods.
Return MyBase.GetString(MyBase.GetField(fields.Averbacao_mce, "Averbacao_mce"))
End Get

Set(ByVal Value As String)
MyBase.SetString(MyBase.GetField(fields.Averbacao_mce, "Averbacao_mce"), Value)
End Set

End Property
#End Region

#Region "DataConstPatAfetacao_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.DataConstPatAfetacao_mce].
''' </summary>
Public Overridable Property DataConstPatAfetacao_mce() As System.DateTime
Get
' DataConstPatAfetacao_mce is the second nullable DateTime column. Like DataRegistro_mce, it is
' mirrored as NULL by AddNew(info) and skipped by GetInfoData when empty.
Return MyBase.GetDateTime(MyBase.GetField(fields.DataConstPatAfetacao_mce, "DataConstPatAfetacao_mce"))
End Get

Set(ByVal Value As System.DateTime)
MyBase.SetDateTime(MyBase.GetField(fields.DataConstPatAfetacao_mce, "DataConstPatAfetacao_mce"), Value)
End Set

End Property
#End Region

#Region "EmpresaPcb_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.EmpresaPcb_mce].
''' </summary>
Public Overridable Property EmpresaPcb_mce() As Int16
Get
' EmpresaPcb_mce is an Int16 that goes through GetShort and SetShort and is sent as SmallInt. It
' is copied unguarded in both directions, in the same block as NumPcb_mce.
Return MyBase.GetShort(MyBase.GetField(fields.EmpresaPcb_mce, "EmpresaPcb_mce"))
End Get

Set(ByVal Value As Int16)
MyBase.SetShort(MyBase.GetField(fields.EmpresaPcb_mce, "EmpresaPcb_mce"), Value)
End Set

End Property
#End Region

#Region "NumPcb_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.NumPcb_mce].
''' </summary>
Public Overridable Property NumPcb_mce() As Int32
Get
' NumPcb_mce is an Int32 sent as Int. It is copied unconditionally right after EmpresaPcb_mce in
' AddNew(info) and in GetInfoData.
Return MyBase.GetInteger(MyBase.GetField(fields.NumPcb_mce, "NumPcb_mce"))
End Get

Set(ByVal Value As Int32)
MyBase.SetInteger(MyBase.GetField(fields.NumPcb_mce, "NumPcb_mce"), Value)
End Set

End Property
#End Region

#Region "Username_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.Username_mce].
''' </summary>
Public Overridable Property Username_mce() As String
Get
' Username_mce is a required VarChar(255) string. ValidaDadosNotNull reports it when the info
' holds Nothing, and it is then copied without a NULL guard.
Return MyBase.GetString(MyBase.GetField(fields.Username_mce, "Username_mce"))
End Get

Set(ByVal Value As String)
MyBase.SetString(MyBase.GetField(fields.Username_mce, "Username_mce"), Value)
End Set

End Property
#End Region

#Region "Password_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.Password_mce].
''' </summary>
Public Overridable Property Password_mce() As String
Get
' Password_mce is a required VarChar(255) string. It goes through the same string accessors and
' the same required-field check as Username_mce, and GetInfoData copies it into the info along
' with the other columns.
Return MyBase.GetString(MyBase.GetField(fields.Password_mce, "Password_mce"))
End Get

Set(ByVal Value As String)
MyBase.SetString(MyBase.GetField(fields.Password_mce, "Password_mce"), Value)
End Set

End Property
#End Region

#Region "DomicilioDifJustificativa_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.DomicilioDifJustificativa_mce].
''' </summary>
Public Overridable Property DomicilioDifJustificativa_mce() As String
Get
' DomicilioDifJustificativa_mce is a nullable VarChar(255) string. Both copy methods mirror its
' NULL state instead of copying a value.
Return MyBase.GetString(MyBase.GetField(fields.DomicilioDifJustificativa_mce, "DomicilioDifJustificativa_mce"))
End Get

Set(ByVal Value As String)
MyBase.SetString(MyBase.GetField(fields.DomicilioDifJustificativa_mce, "DomicilioDifJustificativa_mce"), Value)
End Set

End Property
#End Region

#Region "Ambiente_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.Ambiente_mce].
''' </summary>
Public Overridable Property Ambiente_mce() As Byte
Get
' Ambiente_mce is a Byte sent as TinyInt. It is copied unconditionally in both directions.
Return MyBase.GetByte(MyBase.GetField(fields.Ambiente_mce, "Ambiente_mce"))
End Get

Set(ByVal Value As Byte)
MyBase.SetByte(MyBase.GetField(fields.Ambiente_mce, "Ambiente_mce"), Value)
End Set

End Property
#End Region

#Region "TotalQuadraTorre_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.TotalQuadraTorre_mce].
''' </summary>
Public Overridable Property TotalQuadraTorre_mce() As Int32
Get
' TotalQuadraTorre_mce is an Int32 sent as Int. It is copied unconditionally, immediately before
' the guarded CodigoCedente_mce.
Return MyBase.GetInteger(MyBase.GetField(fields.TotalQuadraTorre_mce, "TotalQuadraTorre_mce"))
End Get

Set(ByVal Value As Int32)
MyBase.SetInteger(MyBase.GetField(fields.TotalQuadraTorre_mce, "TotalQuadraTorre_mce"), Value)
End Set

End Property
#End Region

#Region "CodigoCedente_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.CodigoCedente_mce].
''' </summary>
Public Overridable Property CodigoCedente_mce() As Int32
Get
' CodigoCedente_mce is an Int32 sent as Int. Unlike the other integer columns, AddNew(info) and
' GetInfoData treat it as nullable and check IsColumnNull before copying.
Return MyBase.GetInteger(MyBase.GetField(fields.CodigoCedente_mce, "CodigoCedente_mce"))
End Get

Set(ByVal Value As Int32)
MyBase.SetInteger(MyBase.GetField(fields.CodigoCedente_mce, "CodigoCedente_mce"), Value)
End Set

End Property
#End Region

#End Region

#Region "Entendendo as Propriedades Geradas String"
#Region "Num_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.Num_mce].
''' </summary>
Public Overridable Property s_Num_mce() As String
Get 
' The NULL check comes first, so the conversion helper is reached only for a column that holds a
' value. A NULL therefore reads back as an empty string, not as a formatted default.
If Me.IsColumnNull("Num_mce") Then
	Return String.Empty
Else
	Return Me.GetLongAsString(MyBase.GetField(fields.Num_mce, "Num_mce"))
End If
End Get
Set(ByVal Value As String)
' In Visual Basic a Nothing string compares equal to String.Empty under =, so assigning either
' Nothing or "" sets the column to NULL. Any other text is converted by SetLongAsString and then
' stored through the typed property.
If String.Empty = Value Then
	Me.SetColumnNull("Num_mce")
Else
	' The value is assigned through Me.Num_mce rather than SetLong. The typed property is
	' Overridable, so a derived class that overrides it also sees writes made through this string
	' form.
	Me.Num_mce = Me.SetLongAsString(Value)
End If
End Set
End Property
#End Region

#Region "NumMapa_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.NumMapa_mce].
''' </summary>
Public Overridable Property s_NumMapa_mce() As String
Get 
' Follows the same NULL-to-empty rule as s_Num_mce, but uses GetIntegerAsString for the Int32
' column. Writing "" stores NULL, and other text goes through SetIntegerAsString into the Int32
' property.
If Me.IsColumnNull("NumMapa_mce") Then
	Return String.Empty
Else
	Return Me.GetIntegerAsString(MyBase.GetField(fields.NumMapa_mce, "NumMapa_mce"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("NumMapa_mce")
Else
	Me.NumMapa_mce = Me.SetIntegerAsString(Value)
End If
End Set
End Property
#End Region

#Region "CnsCartorio_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.CnsCartorio_mce].
''' </summary>
Public Overridable Property s_CnsCartorio_mce() As String
Get 
If Me.IsColumnNull("CnsCartorio_mce") Then
	Return String.Empty
Else
	' For string columns the round trip does not preserve an empty value. A stored empty string
	' reads back here as "", and assigning that "" back sets the column to NULL.
	Return Me.GetStringAsString(MyBase.GetField(fields.CnsCartorio_mce, "CnsCartorio_mce"))
End If
End Get
Set(ByVal Value As String)
' Writing "" stores NULL on the row. ValidaDadosNotNull does not notice this, because it inspects
' the info object passed to AddNew, Insert or Alter and not the recordset.
If String.Empty = Value Then
	Me.SetColumnNull("CnsCartorio_mce")
Else
	Me.CnsCartorio_mce = Me.SetStringAsString(Value)
End If
End Set
End Property
#End Region

#Region "NumMatriculaImob_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.NumMatriculaImob_mce].
''' </summary>
Public Overridable Property s_NumMatriculaImob_mce() As String
Get 
If Me.IsColumnNull("NumMatriculaImob_mce") Then
	Return String.Empty
Else
	' Same pattern as s_CnsCartorio_mce: a NULL reads as "", and "" or Nothing written back
	' becomes NULL, even though the typed path requires this column to be non-Nothing.
	Return Me.GetStringAsString(MyBase.GetField(fields.NumMatriculaImob_mce, "NumMatriculaImob_mce"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("NumMatriculaImob_mce")
Else
	Me.NumMatriculaImob_mce = Me.SetStringAsString(Value)
End If
End Set
End Property
#End Region

#Region "CodUso_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.CodUso_mce].
''' </summary>
Public Overridable Property s_CodUso_mce() As String
Get 
If Me.IsColumnNull("CodUso_mce") Then
	Return String.Empty
Else
	' The result of SetByteAsString is assigned to the Byte property CodUso_mce, so this path can
	' store only values from 0 to 255. A NULL reads back as an empty string.
	Return Me.GetByteAsString(MyBase.GetField(fields.CodUso_mce, "CodUso_mce"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("CodUso_mce")
Else
	Me.CodUso_mce = Me.SetByteAsString(Value)
End If
End Set
End Property
#End Region

#Region "TipoImplantacao_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.TipoImplantacao_mce].
''' </summary>
Public Overridable Property s_TipoImplantacao_mce() As String
Get 
If Me.IsColumnNull("TipoImplantacao_mce") Then
	Return String.Empty
Else
	' GetByteAsString formats the TinyInt value as text for the Byte column TipoImplantacao_mce.
	' Assigning "" or Nothing nulls the column.
	Return Me.GetByteAsString(MyBase.GetField(fields.TipoImplantacao_mce, "TipoImplantacao_mce"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("TipoImplantacao_mce")
Else
	Me.TipoImplantacao_mce = Me.SetByteAsString(Value)
End If
End Set
End Property
#End Region

#Region "RegistroIncorporacao_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.RegistroIncorporacao_mce].
''' </summary>
Public Overridable Property s_RegistroIncorporacao_mce() As String
Get 
If Me.IsColumnNull("RegistroIncorporacao_mce") Then
	Return String.Empty
Else
	' Same Byte conversion pair as s_CodUso_mce, applied to RegistroIncorporacao_mce.
	Return Me.GetByteAsString(MyBase.GetField(fields.RegistroIncorporacao_mce, "RegistroIncorporacao_mce"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("RegistroIncorporacao_mce")
Else
	Me.RegistroIncorporacao_mce = Me.SetByteAsString(Value)
End If
End Set
End Property
#End Region

#Region "AverbacaoRegistro_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.AverbacaoRegistro_mce].
''' </summary>
Public Overridable Property s_AverbacaoRegistro_mce() As String
Get 
If Me.IsColumnNull("AverbacaoRegistro_mce") Then
	Return String.Empty
Else
	' A NULL column and an empty string both read as "" here. Callers of the string form cannot
	' tell them apart, whereas IsColumnNull can.
	Return Me.GetStringAsString(MyBase.GetField(fields.AverbacaoRegistro_mce, "AverbacaoRegistro_mce"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("AverbacaoRegistro_mce")
Else
	Me.AverbacaoRegistro_mce = Me.SetStringAsString(Value)
End If
End Set
End Property
#End Region

#Region "DataRegistro_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.DataRegistro_mce].
''' </summary>
Public Overridable Property s_DataRegistro_mce() As String
Get 
If Me.IsColumnNull("DataRegistro_mce") Then
	Return String.Empty
Else
	' GetDateTimeAsString and SetDateTimeAsString own the text format for the date. A value
	' printed here and written back through this same pair is the route that stays within one
	' format.
	Return Me.GetDateTimeAsString(MyBase.GetField(fields.DataRegistro_mce, "DataRegistro_mce"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("DataRegistro_mce")
Else
	Me.DataRegistro_mce = Me.SetDateTimeAsString(Value)
End If
End Set
End Property
#End Region

#Region "UrlLocalizacao_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.UrlLocalizacao_mce].
''' </summary>
Public Overridable Property s_UrlLocalizacao_mce() As String
Get 
If Me.IsColumnNull("UrlLocalizacao_mce") Then
	Return String.Empty
Else
	' This string getter for UrlLocalizacao_mce shows NULL as an empty string, matching the
	' nullable handling this column gets in AddNew(info).
	Return Me.GetStringAsString(MyBase.GetField(fields.UrlLocalizacao_mce, "UrlLocalizacao_mce"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("UrlLocalizacao_mce")
Else
	Me.UrlLocalizacao_mce = Me.SetStringAsString(Value)
End If
End Set
End Property
#End Region

#Region "UrlSiteEmpreendimento_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.UrlSiteEmpreendimento_mce].
''' </summary>
Public Overridable Property s_UrlSiteEmpreendimento_mce() As String
Get 
If Me.IsColumnNull("UrlSiteEmpreendimento_mce") Then
	Return String.Empty
Else
	' Same NULL-to-empty behaviour as the other nullable text columns, applied to
	' UrlSiteEmpreendimento_mce.
	Return Me.GetStringAsString(MyBase.GetField(fields.UrlSiteEmpreendimento_mce, "UrlSiteEmpreendimento_mce"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("UrlSiteEmpreendimento_mce")
Else
	Me.UrlSiteEmpreendimento_mce = Me.SetStringAsString(Value)
End If
End Set
End Property
#End Region

#Region "DescEmpreendimento_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.DescEmpreendimento_mce].
''' </summary>
Public Overridable Property s_DescEmpreendimento_mce() As String
Get 
If Me.IsColumnNull("DescEmpreendimento_mce") Then
	Return String.Empty
Else
	' Reads DescEmpreendimento_mce as text, with NULL shown as "". Writing "" clears the column to
	' NULL.
	Return Me.GetStringAsString(MyBase.GetField(fields.DescEmpreendimento_mce, "DescEmpreendimento_mce"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("DescEmpreendimento_mce")
Else
	Me.DescEmpreendimento_mce = Me.SetStringAsString(Value)
End If
End Set
End Property
#End Region

#Region "PatrimonioAfetacao_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.PatrimonioAfetacao_mce].
''' </summary>
Public Overridable Property s_PatrimonioAfetacao_mce() As String
Get 
If Me.IsColumnNull("PatrimonioAfetacao_mce") Then
	Return String.Empty
Else
	' The Byte conversion pair serves PatrimonioAfetacao_mce. Because the setter assigns a Byte
	' property, only 0 to 255 can reach the column this way.
	Return Me.GetByteAsString(MyBase.GetField(fields.PatrimonioAfetacao_mce, "PatrimonioAfetacao_mce"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("PatrimonioAfetacao_mce")
Else
	Me.PatrimonioAfetacao_mce = Me.SetByteAsString(Value)
End If
End Set
End Property
#End Region

#Region "Averbacao_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.Averbacao_mce].
''' </summary>
Public Overridable Property s_Averbacao_mce() As String
Get 
If Me.IsColumnNull("Averbacao_mce") Then
	Return String.Empty
Else
	' Averbacao_mce uses GetStringAsString and SetStringAsString like the other text columns, with
	' "" mapping to NULL.
	Return Me.GetStringAsString(MyBase.GetField(fields.Averbacao_mce, "Averbacao_mce"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("Averbacao_mce")
Else
	Me.Averbacao_mce = Me.SetStringAsString(Value)
End If
End Set
End Property
#End Region

#Region "DataConstPatAfetacao_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.DataConstPatAfetacao_mce].
''' </summary>
Public Overridable Property s_DataConstPatAfetacao_mce() As String
Get 
If Me.IsColumnNull("DataConstPatAfetacao_mce") Then
	Return String.Empty
Else
	' Same date conversion pair as s_DataRegistro_mce, applied to DataConstPatAfetacao_mce. An
	' empty string written here nulls the date.
	Return Me.GetDateTimeAsString(MyBase.GetField(fields.DataConstPatAfetacao_mce, "DataConstPatAfetacao_mce"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("DataConstPatAfetacao_mce")
Else
	Me.DataConstPatAfetacao_mce = Me.SetDateTimeAsString(Value)
End If
End Set
End Property
#End Region

#Region "EmpresaPcb_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.EmpresaPcb_mce].
''' </summary>
Public Overridable Property s_EmpresaPcb_mce() As String
Get 
If Me.IsColumnNull("EmpresaPcb_mce") Then
	Return String.Empty
Else
	' GetShortAsString and SetShortAsString handle the SmallInt column. The result is assigned to
	' an Int16 property, so only -32768 to 32767 can be stored this way.
	Return Me.GetShortAsString(MyBase.GetField(fields.EmpresaPcb_mce, "EmpresaPcb_mce"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("EmpresaPcb_mce")
Else
	Me.EmpresaPcb_mce = Me.SetShortAsString(Value)
End If
End Set
End Property
#End Region

#Region "NumPcb_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.NumPcb_mce].
''' </summary>
Public Overridable Property s_NumPcb_mce() As String
Get 
If Me.IsColumnNull("NumPcb_mce") Then
	Return String.Empty
Else
	' Int32 text conversion for NumPcb_mce. Writing an empty string sets the column to NULL, even
	' though the typed copy paths never guard this column.
	Return Me.GetIntegerAsString(MyBase.GetField(fields.NumPcb_mce, "NumPcb_mce"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("NumPcb_mce")
Else
	Me.NumPcb_mce = Me.SetIntegerAsString(Value)
End If
End Set
End Property
#End Region

#Region "Username_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.Username_mce].
''' </summary>
Public Overridable Property s_Username_mce() As String
Get 
If Me.IsColumnNull("Username_mce") Then
	Return String.Empty
Else
	' Reads Username_mce as text with NULL shown as "". Note that the typed AddNew path requires a
	' non-Nothing value for this column.
	Return Me.GetStringAsString(MyBase.GetField(fields.Username_mce, "Username_mce"))
End If
End Get
Set(ByVal Value As String)
' Assigning "" or Nothing stores NULL on the row. The required-field check runs only on info
' objects, so it does not block this.
If String.Empty = Value Then
	Me.SetColumnNull("Username_mce")
Else
	Me.Username_mce = Me.SetStringAsString(Value)
End If
End Set
End Property
#End Region

#Region "Password_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.Password_mce].
''' </summary>
Public Overridable Property s_Password_mce() As String
Get 
If Me.IsColumnNull("Password_mce") Then
	Return String.Empty
Else
	' Same string handling as s_Username_mce, applied to Password_mce.
	Return Me.GetStringAsString(MyBase.GetField(fields.Password_mce, "Password_mce"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("Password_mce")
Else
	Me.Password_mce = Me.SetStringAsString(Value)
End If
End Set
End Property
#End Region

#Region "DomicilioDifJustificativa_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.DomicilioDifJustificativa_mce].
''' </summary>
Public Overridable Property s_DomicilioDifJustificativa_mce() As String
Get 
If Me.IsColumnNull("DomicilioDifJustificativa_mce") Then
	Return String.Empty
Else
	' A NULL DomicilioDifJustificativa_mce reads as an empty string, consistent with the nullable
	' treatment this column gets in GetInfoData.
	Return Me.GetStringAsString(MyBase.GetField(fields.DomicilioDifJustificativa_mce, "DomicilioDifJustificativa_mce"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("DomicilioDifJustificativa_mce")
Else
	Me.DomicilioDifJustificativa_mce = Me.SetStringAsString(Value)
End If
End Set
End Property
#End Region

#Region "Ambiente_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.Ambiente_mce].
''' </summary>
Public Overridable Property s_Ambiente_mce() As String
Get 
If Me.IsColumnNull("Ambiente_mce") Then
	Return String.Empty
Else
	' The Byte conversion pair serves Ambiente_mce. "" or Nothing clears the column.
	Return Me.GetByteAsString(MyBase.GetField(fields.Ambiente_mce, "Ambiente_mce"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("Ambiente_mce")
Else
	Me.Ambiente_mce = Me.SetByteAsString(Value)
End If
End Set
End Property
#End Region

#Region "TotalQuadraTorre_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.TotalQuadraTorre_mce].
''' </summary>
Public Overridable Property s_TotalQuadraTorre_mce() As String
Get 
If Me.IsColumnNull("TotalQuadraTorre_mce") Then
	Return String.Empty
Else
	' Int32 text conversion for TotalQuadraTorre_mce, with NULL shown as "".
	Return Me.GetIntegerAsString(MyBase.GetField(fields.TotalQuadraTorre_mce, "TotalQuadraTorre_mce"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("TotalQuadraTorre_mce")
Else
	Me.TotalQuadraTorre_mce = Me.SetIntegerAsString(Value)
End If
End Set
End Property
#End Region

#Region "CodigoCedente_mce"
''' <summary>
''' Propriedade geradora de acesso 'Get'/'Set' para o campo [MapaConfigEmpreendimento.CodigoCedente_mce].
''' </summary>
Public Overridable Property s_CodigoCedente_mce() As String
Get 
If Me.IsColumnNull("CodigoCedente_mce") Then
	Return String.Empty
Else
	' Int32 text conversion for the one integer column the copy methods treat as nullable. The
	' string form shows that NULL as "".
	Return Me.GetIntegerAsString(MyBase.GetField(fields.CodigoCedente_mce, "CodigoCedente_mce"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("CodigoCedente_mce")
Else
	Me.CodigoCedente_mce = Me.SetIntegerAsString(Value)
End If
End Set
End Property
#End Region

#End Region

    Public ReadOnly Property Where() As WhereClause
        Get

            ' The clause is built with Me, so each parameter it registers goes onto this entity's
            ' Query and names this entity's QuerySource.
            If _whereClause Is Nothing Then
                _whereClause = new WhereClause(Me)
            End If
            Return _whereClause

        End Get
    End Property

    Public ReadOnly Property Aggregate() As AggregateClause

        Get

            ' Built lazily on first read with Me as the owning entity. Later reads return the same
            ' clause, so parameters cached inside it persist until AggregateClauseReset is called.
            If  _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)  
            End If
            Return _aggregateClause

        End Get

    End Property

    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        ' ADO binds ? markers to the command's parameters in order, so the command text and the
        ' parameter collection built below have to list the columns in the same sequence.
        Dim cmdOut As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim sqlColumns As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim sqlWhere As System.Text.StringBuilder = New System.Text.StringBuilder()

        cmdOut.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' CreateParameters appends all 23 parameters with Num_mce last. The loop below keeps that
        ' order for the 22 non-key columns, and the key's marker comes after them.
        Me.CreateParameters(cmdOut)

        For Each p As UAUADODB.Parameter In cmdOut.Parameters
            ' Every parameter except the key becomes a bracketed column name and a ? marker. The
            ' column name is the parameter name with "@" removed, so each Parameters entry must be
            ' "@" followed by the exact column name.
            If p.Name <> _MapaConfigEmpreendimento.Parameters.Num_mce.Name Then
                sqlColumns.Append("[")
                sqlColumns.Append(p.Name.Replace("@", ""))
                sqlColumns.Append("],")
                sqlWhere.Append("?,")
            End If
        Next

Dim p0 As UAUADODB.Parameter = New UAUADODB.ParameterClass()
' The key parameter stays in the collection, in last position, but is switched to output. After
' execution it carries the value that the trailing SELECT takes from SCOPE_IDENTITY().
cmdOut.Parameters.Item(_MapaConfigEmpreendimento.Parameters.Num_mce.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput


        ' The text is INSERT INTO [MapaConfigEmpreendimento] followed by the 22 bracketed columns
        ' from [NumMapa_mce] to [CodigoCedente_mce], VALUES with 22 ? markers, then SELECT ? =
        ' SCOPE_IDENTITY(), whose 23rd ? pairs with the output key. ToString(0, Length - 1) drops
        ' each trailing comma. It depends on at least one non-key parameter being present, because
        ' an empty builder would give a length of -1.
        cmdOut.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
            Me.QuerySource, _
            sqlColumns.ToString(0, sqlColumns.Length - 1), _
            sqlWhere.ToString(0, sqlWhere.Length - 1), _
            "?" _
        )


        Return cmdOut 

    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        ' The command type is adCmdText, the same as for insert and delete, so the base class runs
        ' the generated text directly.
        Dim cmdOut As UAUADODB.Command = New UAUADODB.CommandClass()

        cmdOut.CommandType = UAUADODB.CommandTypeEnum.adCmdText 
        
        ' The same 23 parameters, in the same order as for insert, are placed on the update
        ' command. The base builder therefore sees the non-key columns first and Num_mce last.
        Me.CreateParameters(cmdOut)

        ' GetSQLUpdate in the base class writes the update text from this parameter collection.
        ' Adding or removing a column in CreateParameters changes the generated UPDATE in the same
        ' way it changes the INSERT.
        cmdOut.CommandText = Me.GetSQLUpdate(cmdOut.Parameters)

        Return cmdOut

    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sqlWherePK As New System.Text.StringBuilder()
        Dim cmdOut As UAUADODB.Command = New UAUADODB.CommandClass()

cmdOut.CommandType = UAUADODB.CommandTypeEnum.adCmdText 

' A delete needs only the key, so this command carries the single Num_mce parameter, unlike the 23
' on insert and update.
cmdOut.Parameters.Append(_MapaConfigEmpreendimento.Parameters.Num_mce)

' Like LoadByPrimaryKey, the text starts with declarations built from the command's parameters.
' The DELETE statement and the base-class key condition are then appended after WHERE.
cmdOut.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmdOut)
cmdOut.CommandText &= ("DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey())

Return cmdOut

End Function

    ''' <summary>
    ''' Appends one parameter per column in the order of the typed properties, with Num_mce moved to
    ''' the end. Insert and update share this collection. Adding a column means adding an entry
    ''' here, a Parameters property and matching accessors.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
cmd.Parameters.Append(_MapaConfigEmpreendimento.Parameters.NumMapa_mce)
cmd.Parameters.Append(_MapaConfigEmpreendimento.Parameters.CnsCartorio_mce)
cmd.Parameters.Append(_MapaConfigEmpreendimento.Parameters.NumMatriculaImob_mce)
cmd.Parameters.Append(_MapaConfigEmpreendimento.Parameters.CodUso_mce)
cmd.Parameters.Append(_MapaConfigEmpreendimento.Parameters.TipoImplantacao_mce)
cmd.Parameters.Append(_MapaConfigEmpreendimento.Parameters.RegistroIncorporacao_mce)
cmd.Parameters.Append(_MapaConfigEmpreendimento.Parameters.AverbacaoRegistro_mce)
cmd.Parameters.Append(_MapaConfigEmpreendimento.Parameters.DataRegistro_mce)
cmd.Parameters.Append(_MapaConfigEmpreendimento.Parameters.UrlLocalizacao_mce)
cmd.Parameters.Append(_MapaConfigEmpreendimento.Parameters.UrlSiteEmpreendimento_mce)
cmd.Parameters.Append(_MapaConfigEmpreendimento.Parameters.DescEmpreendimento_mce)
cmd.Parameters.Append(_MapaConfigEmpreendimento.Parameters.PatrimonioAfetacao_mce)
cmd.Parameters.Append(_MapaConfigEmpreendimento.Parameters.Averbacao_mce)
cmd.Parameters.Append(_MapaConfigEmpreendimento.Parameters.DataConstPatAfetacao_mce)
cmd.Parameters.Append(_MapaConfigEmpreendimento.Parameters.EmpresaPcb_mce)
cmd.Parameters.Append(_MapaConfigEmpreendimento.Parameters.NumPcb_mce)
cmd.Parameters.Append(_MapaConfigEmpreendimento.Parameters.Username_mce)
cmd.Parameters.Append(_MapaConfigEmpreendimento.Parameters.Password_mce)
cmd.Parameters.Append(_MapaConfigEmpreendimento.Parameters.DomicilioDifJustificativa_mce)
cmd.Parameters.Append(_MapaConfigEmpreendimento.Parameters.Ambiente_mce)
cmd.Parameters.Append(_MapaConfigEmpreendimento.Parameters.TotalQuadraTorre_mce)
cmd.Parameters.Append(_MapaConfigEmpreendimento.Parameters.CodigoCedente_mce)
' Keeping the key last matters: the insert text places the key's ? after every column marker, and
' positional binding pairs that final marker with this final parameter.
cmd.Parameters.Append(_MapaConfigEmpreendimento.Parameters.Num_mce)

End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The key is a single column. GetIdentityField below returns the same name, so the primary
        ' key is also the value the database generates on insert.
        Return New String() {"Num_mce"}
    End Function

    Protected Overrides Function GetIdentityField() As String
        Return "Num_mce"
    End Function

    ''' <summary>
    ''' This positions the cursor by a zero-based index. It rewinds, then calls MoveNext, so
    ''' each call costs up to Index moves whatever the current position is. For example, Index 3
    ''' on a set of five rows gives three MoveNext calls after the rewind. An index at or above
    ''' RowCount steps once per loaded row after the first. Zero or a negative index only
    ''' rewinds.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' Example: with RowCount 5 and Index 7, the loop runs for i = 0 To 3, which is four
        ' MoveNext calls. The cursor stops on the fifth and last row rather than moving past the
        ' end.
        If Index >= MyBase.RowCount Then

            MyBase.Rewind()
            ' An upper bound of RowCount - 2 gives RowCount - 1 steps. With RowCount 0 or 1 the
            ' loop body never runs, and the cursor stays where Rewind put it.
            For i As Integer = 0 To (MyBase.RowCount - 2)
                MyBase.MoveNext()
            Next

        ElseIf Index <= 0 Then

            MyBase.Rewind()

        Else

            MyBase.Rewind()
            For i As Integer = 0 To (Index - 1)
                MyBase.MoveNext()
            Next

        End If

    End Sub


''' <summary>
''' Stays Nothing until Joins is first read. The same proxy is then reused for the entity's
''' lifetime.
''' </summary>
Private _joins As JoinsProxy
    Public ReadOnly Property Joins As JoinsProxy
        Get
            ' SetJoins is called once, when the proxy is created. Later reads return that proxy
            ' without calling SetJoins again, so joins added through any read build up on the one
            ' list the base Query holds.
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                MyBase.Query.SetJoins( _joins)
            End If
            Return _joins
        End Get
    End Property

    #Region "CustomGen Insert, Update e Delete"

    ''' <summary>
    ''' Runs before AddNew(info), Insert and Alter change anything. A rejected info therefore leaves
    ''' the recordset untouched by these methods, and no base save call is made.
    ''' </summary>
    Private Sub ValidaDados(ByVal objMapaConfigEmpreendimentoInfo As MapaConfigEmpreendimentoInfo)

        Try

            ' At present the only check is the required-field test. The surrounding Try uses a
            ' bare Throw, which rethrows the same exception with its original stack trace.
            ValidaDadosNotNull(objMapaConfigEmpreendimentoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Num_mce As Int64)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objMapaConfigEmpreendimentoInfo As MapaConfigEmpreendimentoInfo)

        ' Missing names are collected before anything is thrown, so one exception reports all of
        ' them. Example: an info whose CnsCartorio_mce and Password_mce are Nothing gives
        ' "CnsCartorio_mce,Password_mce,", trailing comma included, as the second argument.
        Dim Retorno As String = ""

        Try

            ' Is Nothing tests only for a missing reference. An empty string passes, so these four
            ' columns can still receive "" through the info.
            If objMapaConfigEmpreendimentoInfo.CnsCartorio_mce Is Nothing Then
                Retorno += "CnsCartorio_mce,"
            End If

            If objMapaConfigEmpreendimentoInfo.NumMatriculaImob_mce Is Nothing Then
                Retorno += "NumMatriculaImob_mce,"
            End If

            If objMapaConfigEmpreendimentoInfo.Username_mce Is Nothing Then
                Retorno += "Username_mce,"
            End If

            If objMapaConfigEmpreendimentoInfo.Password_mce Is Nothing Then
                Retorno += "Password_mce,"
            End If

            ' The exception is thrown only when at least one name was collected. With all four
            ' strings set, the method returns without any effect.
            If Retorno <> "" Then
                Throw New ExceptionValoresInvalidos("", Retorno)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Overloads Sub AddNew(ByVal objMapaConfigEmpreendimentoInfo As MapaConfigEmpreendimentoInfo)

        Try

            ValidaDados(objMapaConfigEmpreendimentoInfo)

            ' When rows are loaded, FindByPrimaryKey searches them for the info's Num_mce. On a
            ' match the cursor stays on that row and the assignments below overwrite it. Otherwise
            ' a new row is appended. With nothing loaded there is nothing to search, so a row is
            ' added directly.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objMapaConfigEmpreendimentoInfo)
                ' EOF after the search means none of the loaded rows matched the key, so the
                ' values go into a new row instead of overwriting one.
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Num_mce is never assigned here, so a new row gets its key only from the database on
            ' insert. The copies that follow run in table order.
            Me.NumMapa_mce = objMapaConfigEmpreendimentoInfo.NumMapa_mce
            Me.CnsCartorio_mce = objMapaConfigEmpreendimentoInfo.CnsCartorio_mce
            Me.NumMatriculaImob_mce = objMapaConfigEmpreendimentoInfo.NumMatriculaImob_mce
            Me.CodUso_mce = objMapaConfigEmpreendimentoInfo.CodUso_mce
            Me.TipoImplantacao_mce = objMapaConfigEmpreendimentoInfo.TipoImplantacao_mce
            Me.RegistroIncorporacao_mce = objMapaConfigEmpreendimentoInfo.RegistroIncorporacao_mce

            ' For the nine nullable columns, the info's NULL state is mirrored with SetColumnNull
            ' instead of copying a default value. The column name comes from the info's
            ' ColumnNames, so those names must match this table's columns.
            If objMapaConfigEmpreendimentoInfo.IsColumnNull(objMapaConfigEmpreendimentoInfo.ColumnNames().AverbacaoRegistro_mce) Then
                MyBase.SetColumnNull(objMapaConfigEmpreendimentoInfo.ColumnNames().AverbacaoRegistro_mce)
            Else
                Me.AverbacaoRegistro_mce = objMapaConfigEmpreendimentoInfo.AverbacaoRegistro_mce
            End If

            If objMapaConfigEmpreendimentoInfo.IsColumnNull(objMapaConfigEmpreendimentoInfo.ColumnNames().DataRegistro_mce) Then
                MyBase.SetColumnNull(objMapaConfigEmpreendimentoInfo.ColumnNames().DataRegistro_mce)
            Else
                Me.DataRegistro_mce = objMapaConfigEmpreendimentoInfo.DataRegistro_mce
            End If

            If objMapaConfigEmpreendimentoInfo.IsColumnNull(objMapaConfigEmpreendimentoInfo.ColumnNames().UrlLocalizacao_mce) Then
                MyBase.SetColumnNull(objMapaConfigEmpreendimentoInfo.ColumnNames().UrlLocalizacao_mce)
            Else
                Me.UrlLocalizacao_mce = objMapaConfigEmpreendimentoInfo.UrlLocalizacao_mce
            End If

            If objMapaConfigEmpreendimentoInfo.IsColumnNull(objMapaConfigEmpreendimentoInfo.ColumnNames().UrlSiteEmpreendimento_mce) Then
                MyBase.SetColumnNull(objMapaConfigEmpreendimentoInfo.ColumnNames().UrlSiteEmpreendimento_mce)
            Else
                Me.UrlSiteEmpreendimento_mce = objMapaConfigEmpreendimentoInfo.UrlSiteEmpreendimento_mce
            End If

            If objMapaConfigEmpreendimentoInfo.IsColumnNull(objMapaConfigEmpreendimentoInfo.ColumnNames().DescEmpreendimento_mce) Then
                MyBase.SetColumnNull(objMapaConfigEmpreendimentoInfo.ColumnNames().DescEmpreendimento_mce)
            Else
                Me.DescEmpreendimento_mce = objMapaConfigEmpreendimentoInfo.DescEmpreendimento_mce
            End If

            ' Copied without a guard, like the other Byte columns, even though it sits between
            ' guarded string columns.
            Me.PatrimonioAfetacao_mce = objMapaConfigEmpreendimentoInfo.PatrimonioAfetacao_mce

            If objMapaConfigEmpreendimentoInfo.IsColumnNull(objMapaConfigEmpreendimentoInfo.ColumnNames().Averbacao_mce) Then
                MyBase.SetColumnNull(objMapaConfigEmpreendimentoInfo.ColumnNames().Averbacao_mce)
            Else
                Me.Averbacao_mce = objMapaConfigEmpreendimentoInfo.Averbacao_mce
            End If

            If objMapaConfigEmpreendimentoInfo.IsColumnNull(objMapaConfigEmpreendimentoInfo.ColumnNames().DataConstPatAfetacao_mce) Then
                MyBase.SetColumnNull(objMapaConfigEmpreendimentoInfo.ColumnNames().DataConstPatAfetacao_mce)
            Else
                Me.DataConstPatAfetacao_mce = objMapaConfigEmpreendimentoInfo.DataConstPatAfetacao_mce
            End If

            ' Username_mce and Password_mce are known to be non-Nothing at this point, because
            ' ValidaDados ran at the start and throws when either is missing.
            Me.EmpresaPcb_mce = objMapaConfigEmpreendimentoInfo.EmpresaPcb_mce
            Me.NumPcb_mce = objMapaConfigEmpreendimentoInfo.NumPcb_mce
            Me.Username_mce = objMapaConfigEmpreendimentoInfo.Username_mce
            Me.Password_mce = objMapaConfigEmpreendimentoInfo.Password_mce

            If objMapaConfigEmpreendimentoInfo.IsColumnNull(objMapaConfigEmpreendimentoInfo.ColumnNames().DomicilioDifJustificativa_mce) Then
                MyBase.SetColumnNull(objMapaConfigEmpreendimentoInfo.ColumnNames().DomicilioDifJustificativa_mce)
            Else
                Me.DomicilioDifJustificativa_mce = objMapaConfigEmpreendimentoInfo.DomicilioDifJustificativa_mce
            End If

            Me.Ambiente_mce = objMapaConfigEmpreendimentoInfo.Ambiente_mce
            Me.TotalQuadraTorre_mce = objMapaConfigEmpreendimentoInfo.TotalQuadraTorre_mce

            ' CodigoCedente_mce is the only integer column given the NULL mirror, here and in
            ' GetInfoData.
            If objMapaConfigEmpreendimentoInfo.IsColumnNull(objMapaConfigEmpreendimentoInfo.ColumnNames().CodigoCedente_mce) Then
                MyBase.SetColumnNull(objMapaConfigEmpreendimentoInfo.ColumnNames().CodigoCedente_mce)
            Else
                Me.CodigoCedente_mce = objMapaConfigEmpreendimentoInfo.CodigoCedente_mce
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Function Insert(ByVal objMapaConfigEmpreendimentoInfo As MapaConfigEmpreendimentoInfo) As Int32
        Try
            ValidaDados(objMapaConfigEmpreendimentoInfo)
            ' The base Insert receives the whole info. The key is then read from that same info,
            ' so the return value is whatever Num_mce holds after the base call.
            MyBase.Insert(objMapaConfigEmpreendimentoInfo)
            ' CInt narrows the Int64 key to Int32. A key above 2147483647 makes CInt throw an
            ' OverflowException at this point, which the Catch rethrows.
            Insert = CInt(objMapaConfigEmpreendimentoInfo.Num_mce)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub Alter(ByVal objMapaConfigEmpreendimentoInfo As MapaConfigEmpreendimentoInfo)
        Try
            ValidaDados(objMapaConfigEmpreendimentoInfo)
            ' The info is validated the same way as for Insert, then handed to the base Alter.
            ' Nothing is read back, so no key is returned.
            MyBase.Alter(objMapaConfigEmpreendimentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(ByVal Num_mce As Int64)
        Try
            ValidaDELETE(Num_mce)
            ' Only Num_mce is set on the new info. The overload below reads that field for its own
            ' lookup and passes the info on to MyBase.Delete.
            Dim objMapaConfigEmpreendimentoInfo As MapaConfigEmpreendimentoInfo = New MapaConfigEmpreendimentoInfo
            objMapaConfigEmpreendimentoInfo.Num_mce = Num_mce
            Delete(objMapaConfigEmpreendimentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(ByVal objMapaConfigEmpreendimentoInfo As MapaConfigEmpreendimentoInfo)

        Dim BO As MapaConfigEmpreendimento = New MapaConfigEmpreendimento()

        Try

            ValidaDELETE(objMapaConfigEmpreendimentoInfo.Num_mce)

            ' The base Delete runs before the local recordset is touched. If it throws, the loaded
            ' rows and the cursor are left as they were.
            MyBase.Delete(objMapaConfigEmpreendimentoInfo)

            ' With no rows loaded there is nothing to remove locally, so the method returns before
            ' saving the position.
            If MyBase.RowCount = 0 Then Exit Sub

            ' The position and filter are saved before FindByPrimaryKey moves the cursor, and
            ' restored at the end, so a caller stepping through the rows resumes where it was.
            MyBase.ArmazenarPosicaoEFiltro()

            Dim objMapaConfigEmpreendimentoInfoDelete As MapaConfigEmpreendimentoInfo = New MapaConfigEmpreendimentoInfo
            ' The lookup uses a fresh info that carries only the key, so no other field of the
            ' caller's info affects which loaded row is found.
            objMapaConfigEmpreendimentoInfoDelete.Num_mce = objMapaConfigEmpreendimentoInfo.Num_mce
            MyBase.FindByPrimaryKey(objMapaConfigEmpreendimentoInfoDelete)

            ' When a loaded row matches, it is deleted from the recordset and AcceptChanges is
            ' applied to that current record. The removed row then no longer appears among the
            ' loaded rows.
            If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF = False Then
                CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
            End If

            ' Restoring comes after the local delete, so the saved position is reapplied to the
            ' recordset with the matching row already gone.
            MyBase.RestaurarPosicaoFiltro()

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' This copies the current row into a new info object. Copying is skipped when BOF or EOF
    ''' is set, that is, when there is no current row. In that case the returned info keeps its
    ''' default values.
    ''' </summary>
    Public Function GetInfoData() As MapaConfigEmpreendimentoInfo
        GetInfoData = New MapaConfigEmpreendimentoInfo()

        If (CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF <> True) AndAlso (CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF <> True) Then

            ' Num_mce is copied even though AddNew(info) never reads it back. An info built here
            ' therefore carries the key that the Delete overloads and FindByPrimaryKey look up.
            GetInfoData.Num_mce = Me.Num_mce
            GetInfoData.NumMapa_mce = Me.NumMapa_mce
            GetInfoData.CnsCartorio_mce = Me.CnsCartorio_mce
            GetInfoData.NumMatriculaImob_mce = Me.NumMatriculaImob_mce
            GetInfoData.CodUso_mce = Me.CodUso_mce
            GetInfoData.TipoImplantacao_mce = Me.TipoImplantacao_mce
            GetInfoData.RegistroIncorporacao_mce = Me.RegistroIncorporacao_mce

            ' For a NULL column, the info property is not assigned and keeps its default.
            If Not MyBase.IsColumnNull("AverbacaoRegistro_mce") Then
                GetInfoData.AverbacaoRegistro_mce = Me.AverbacaoRegistro_mce
            End If

            If Not MyBase.IsColumnNull("DataRegistro_mce") Then
                GetInfoData.DataRegistro_mce = Me.DataRegistro_mce
            End If

            If Not MyBase.IsColumnNull("UrlLocalizacao_mce") Then
                GetInfoData.UrlLocalizacao_mce = Me.UrlLocalizacao_mce
            End If

            If Not MyBase.IsColumnNull("UrlSiteEmpreendimento_mce") Then
                GetInfoData.UrlSiteEmpreendimento_mce = Me.UrlSiteEmpreendimento_mce
            End If

            If Not MyBase.IsColumnNull("DescEmpreendimento_mce") Then
                GetInfoData.DescEmpreendimento_mce = Me.DescEmpreendimento_mce
            End If

            ' Unguarded columns such as this one are read through their typed getters whether or
            ' not the column is NULL. Only the nine guarded columns are skipped when empty.
            GetInfoData.PatrimonioAfetacao_mce = Me.PatrimonioAfetacao_mce

            If Not MyBase.IsColumnNull("Averbacao_mce") Then
                GetInfoData.Averbacao_mce = Me.Averbacao_mce
            End If

            If Not MyBase.IsColumnNull("DataConstPatAfetacao_mce") Then
                GetInfoData.DataConstPatAfetacao_mce = Me.DataConstPatAfetacao_mce
            End If

            GetInfoData.EmpresaPcb_mce = Me.EmpresaPcb_mce
            GetInfoData.NumPcb_mce = Me.NumPcb_mce
            GetInfoData.Username_mce = Me.Username_mce
            ' Both are copied unguarded, matching AddNew(info), where ValidaDadosNotNull requires
            ' both to be non-Nothing.
            GetInfoData.Password_mce = Me.Password_mce

            If Not MyBase.IsColumnNull("DomicilioDifJustificativa_mce") Then
                GetInfoData.DomicilioDifJustificativa_mce = Me.DomicilioDifJustificativa_mce
            End If

            GetInfoData.Ambiente_mce = Me.Ambiente_mce
            GetInfoData.TotalQuadraTorre_mce = Me.TotalQuadraTorre_mce

            If Not MyBase.IsColumnNull("CodigoCedente_mce") Then
                GetInfoData.CodigoCedente_mce = Me.CodigoCedente_mce
            End If

        End If

    End Function

    #End Region
    #Region "Parameters"
    ''' <summary>
    ''' Each shared property calls CriaADODBAParameter on every read and stores nothing, so two
    ''' reads give the results of two separate calls. CreateParameters, the delete command and every
    ''' tear-off read these afresh. Each name is "@" plus the column name, a pairing that
    ''' GetInsertCommand and AddJoinCondition reverse by stripping the "@".
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public class Parameters

        Public Shared ReadOnly Property Num_mce As UAUADODB.Parameter 
            Get
                ' BigInt matches the Int64 key property. A size of 0 is passed for fixed-width
                ' types, while the VarChar entries pass their maximum length.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_mce", SqlDbType.BigInt, 0)
            End Get
        End Property 

        Public Shared ReadOnly Property NumMapa_mce As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMapa_mce", SqlDbType.Int, 0)
            End Get
        End Property 

        Public Shared ReadOnly Property CnsCartorio_mce As UAUADODB.Parameter 
            Get
                ' Sizes 6 here and 7 for NumMatriculaImob_mce are the only VarChar lengths other
                ' than 255. Every other text column below uses 255.
                Return UAUADODBUtil.CriaADODBAParameter("@CnsCartorio_mce", SqlDbType.VarChar, 6)
            End Get
        End Property 

        Public Shared ReadOnly Property NumMatriculaImob_mce As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMatriculaImob_mce", SqlDbType.VarChar, 7)
            End Get
        End Property 

        Public Shared ReadOnly Property CodUso_mce As UAUADODB.Parameter 
            Get
                ' TinyInt pairs with the Byte properties. The same mapping is used for
                ' TipoImplantacao_mce, RegistroIncorporacao_mce, PatrimonioAfetacao_mce and
                ' Ambiente_mce.
                Return UAUADODBUtil.CriaADODBAParameter("@CodUso_mce", SqlDbType.TinyInt, 0)
            End Get
        End Property 

        Public Shared ReadOnly Property TipoImplantacao_mce As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoImplantacao_mce", SqlDbType.TinyInt, 0)
            End Get
        End Property 

        Public Shared ReadOnly Property RegistroIncorporacao_mce As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RegistroIncorporacao_mce", SqlDbType.TinyInt, 0)
            End Get
        End Property 

        Public Shared ReadOnly Property AverbacaoRegistro_mce As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AverbacaoRegistro_mce", SqlDbType.VarChar, 255)
            End Get
        End Property 

        Public Shared ReadOnly Property DataRegistro_mce As UAUADODB.Parameter 
            Get
                ' The DateTime parameter pairs with the System.DateTime property, as does
                ' DataConstPatAfetacao_mce further down.
                Return UAUADODBUtil.CriaADODBAParameter("@DataRegistro_mce", SqlDbType.DateTime, 0)
            End Get
        End Property 

        Public Shared ReadOnly Property UrlLocalizacao_mce As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UrlLocalizacao_mce", SqlDbType.VarChar, 255)
            End Get
        End Property 

        Public Shared ReadOnly Property UrlSiteEmpreendimento_mce As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UrlSiteEmpreendimento_mce", SqlDbType.VarChar, 255)
            End Get
        End Property 

        Public Shared ReadOnly Property DescEmpreendimento_mce As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DescEmpreendimento_mce", SqlDbType.VarChar, 255)
            End Get
        End Property 

        Public Shared ReadOnly Property PatrimonioAfetacao_mce As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PatrimonioAfetacao_mce", SqlDbType.TinyInt, 0)
            End Get
        End Property 

        Public Shared ReadOnly Property Averbacao_mce As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Averbacao_mce", SqlDbType.VarChar, 255)
            End Get
        End Property 

        Public Shared ReadOnly Property DataConstPatAfetacao_mce As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataConstPatAfetacao_mce", SqlDbType.DateTime, 0)
            End Get
        End Property 

        Public Shared ReadOnly Property EmpresaPcb_mce As UAUADODB.Parameter 
            Get
                ' SmallInt pairs with the Int16 property EmpresaPcb_mce. It is the only SmallInt
                ' among these parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaPcb_mce", SqlDbType.SmallInt, 0)
            End Get
        End Property 

        Public Shared ReadOnly Property NumPcb_mce As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPcb_mce", SqlDbType.Int, 0)
            End Get
        End Property 

        Public Shared ReadOnly Property Username_mce As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Username_mce", SqlDbType.VarChar, 255)
            End Get
        End Property 

        Public Shared ReadOnly Property Password_mce As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Password_mce", SqlDbType.VarChar, 255)
            End Get
        End Property 

        Public Shared ReadOnly Property DomicilioDifJustificativa_mce As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DomicilioDifJustificativa_mce", SqlDbType.VarChar, 255)
            End Get
        End Property 

        Public Shared ReadOnly Property Ambiente_mce As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Ambiente_mce", SqlDbType.TinyInt, 0)
            End Get
        End Property 

        Public Shared ReadOnly Property TotalQuadraTorre_mce As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TotalQuadraTorre_mce", SqlDbType.Int, 0)
            End Get
        End Property 

        Public Shared ReadOnly Property CodigoCedente_mce As UAUADODB.Parameter 
            Get
                ' The parameter for the nullable integer column uses the same Int mapping as the
                ' non-nullable Int32 columns. Nullability is handled in the copy methods, not
                ' here.
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoCedente_mce", SqlDbType.Int, 0)
            End Get
        End Property 

    End Class
    #End Region	

#Region "Nested Classes"

    ''' <summary>
    ''' The ComClass attribute exposes this class to COM. It returns the same strings as the
    ''' ColumnNames constants below, which are marked ComVisible(false), so COM callers get column
    ''' names through ColumnNamesCOM.
    ''' </summary>
    <ComClass()>
    Public Class MapaConfigEmpreendimentoColumnNames

        Public ReadOnly Property Num_mce() As String
            Get
                ' Each property returns a fixed literal equal to the column name. These literals
                ' must match the constants in ColumnNames and the names used in the accessors.
                Return "Num_mce"
            End Get
        End Property

        Public ReadOnly Property NumMapa_mce() As String
            Get
                Return "NumMapa_mce"
            End Get
        End Property

        Public ReadOnly Property CnsCartorio_mce() As String
            Get
                Return "CnsCartorio_mce"
            End Get
        End Property

        Public ReadOnly Property NumMatriculaImob_mce() As String
            Get
                Return "NumMatriculaImob_mce"
            End Get
        End Property

        Public ReadOnly Property CodUso_mce() As String
            Get
                Return "CodUso_mce"
            End Get
        End Property

        Public ReadOnly Property TipoImplantacao_mce() As String
            Get
                Return "TipoImplantacao_mce"
            End Get
        End Property

        Public ReadOnly Property RegistroIncorporacao_mce() As String
            Get
                Return "RegistroIncorporacao_mce"
            End Get
        End Property

        Public ReadOnly Property AverbacaoRegistro_mce() As String
            Get
                Return "AverbacaoRegistro_mce"
            End Get
        End Property

        Public ReadOnly Property DataRegistro_mce() As String
            Get
                Return "DataRegistro_mce"
            End Get
        End Property

        Public ReadOnly Property UrlLocalizacao_mce() As String
            Get
                Return "UrlLocalizacao_mce"
            End Get
        End Property

        Public ReadOnly Property UrlSiteEmpreendimento_mce() As String
            Get
                Return "UrlSiteEmpreendimento_mce"
            End Get
        End Property

        Public ReadOnly Property DescEmpreendimento_mce() As String
            Get
                Return "DescEmpreendimento_mce"
            End Get
        End Property

        Public ReadOnly Property PatrimonioAfetacao_mce() As String
            Get
                Return "PatrimonioAfetacao_mce"
            End Get
        End Property

        Public ReadOnly Property Averbacao_mce() As String
            Get
                Return "Averbacao_mce"
            End Get
        End Property

        Public ReadOnly Property DataConstPatAfetacao_mce() As String
            Get
                Return "DataConstPatAfetacao_mce"
            End Get
        End Property

        Public ReadOnly Property EmpresaPcb_mce() As String
            Get
                Return "EmpresaPcb_mce"
            End Get
        End Property

        Public ReadOnly Property NumPcb_mce() As String
            Get
                Return "NumPcb_mce"
            End Get
        End Property

        Public ReadOnly Property Username_mce() As String
            Get
                Return "Username_mce"
            End Get
        End Property

        Public ReadOnly Property Password_mce() As String
            Get
                Return "Password_mce"
            End Get
        End Property

        Public ReadOnly Property DomicilioDifJustificativa_mce() As String
            Get
                Return "DomicilioDifJustificativa_mce"
            End Get
        End Property

        Public ReadOnly Property Ambiente_mce() As String
            Get
                Return "Ambiente_mce"
            End Get
        End Property

        Public ReadOnly Property TotalQuadraTorre_mce() As String
            Get
                Return "TotalQuadraTorre_mce"
            End Get
        End Property

        Public ReadOnly Property CodigoCedente_mce() As String
            Get
                Return "CodigoCedente_mce"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Const values are compiled into the code that uses them. A renamed column needs these values,
    ''' the accessor literals, the Parameters names and the COM class all changed together.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public Class ColumnNames

        Public Const Num_mce As String = "Num_mce"
        Public Const NumMapa_mce As String = "NumMapa_mce"
        Public Const CnsCartorio_mce As String = "CnsCartorio_mce"
        Public Const NumMatriculaImob_mce As String = "NumMatriculaImob_mce"
        Public Const CodUso_mce As String = "CodUso_mce"
        Public Const TipoImplantacao_mce As String = "TipoImplantacao_mce"
        Public Const RegistroIncorporacao_mce As String = "RegistroIncorporacao_mce"
        Public Const AverbacaoRegistro_mce As String = "AverbacaoRegistro_mce"
        Public Const DataRegistro_mce As String = "DataRegistro_mce"
        Public Const UrlLocalizacao_mce As String = "UrlLocalizacao_mce"
        Public Const UrlSiteEmpreendimento_mce As String = "UrlSiteEmpreendimento_mce"
        Public Const DescEmpreendimento_mce As String = "DescEmpreendimento_mce"
        Public Const PatrimonioAfetacao_mce As String = "PatrimonioAfetacao_mce"
        Public Const Averbacao_mce As String = "Averbacao_mce"
        Public Const DataConstPatAfetacao_mce As String = "DataConstPatAfetacao_mce"
        Public Const EmpresaPcb_mce As String = "EmpresaPcb_mce"
        Public Const NumPcb_mce As String = "NumPcb_mce"
        Public Const Username_mce As String = "Username_mce"
        Public Const Password_mce As String = "Password_mce"
        Public Const DomicilioDifJustificativa_mce As String = "DomicilioDifJustificativa_mce"
        Public Const Ambiente_mce As String = "Ambiente_mce"
        Public Const TotalQuadraTorre_mce As String = "TotalQuadraTorre_mce"
        Public Const CodigoCedente_mce As String = "CodigoCedente_mce"

    End Class

    ''' <summary>
    ''' The auto-properties start as Nothing, and no code in this class assigns them. They appear
    ''' only as the first argument to GetField in the typed accessors.
    ''' </summary>
    Private Class MyFields

        Public Property Num_mce As UAUADODB.Field
        Public Property NumMapa_mce As UAUADODB.Field
        Public Property CnsCartorio_mce As UAUADODB.Field
        Public Property NumMatriculaImob_mce As UAUADODB.Field
        Public Property CodUso_mce As UAUADODB.Field
        Public Property TipoImplantacao_mce As UAUADODB.Field
        Public Property RegistroIncorporacao_mce As UAUADODB.Field
        Public Property AverbacaoRegistro_mce As UAUADODB.Field
        Public Property DataRegistro_mce As UAUADODB.Field
        Public Property UrlLocalizacao_mce As UAUADODB.Field
        Public Property UrlSiteEmpreendimento_mce As UAUADODB.Field
        Public Property DescEmpreendimento_mce As UAUADODB.Field
        Public Property PatrimonioAfetacao_mce As UAUADODB.Field
        Public Property Averbacao_mce As UAUADODB.Field
        Public Property DataConstPatAfetacao_mce As UAUADODB.Field
        Public Property EmpresaPcb_mce As UAUADODB.Field
        Public Property NumPcb_mce As UAUADODB.Field
        Public Property Username_mce As UAUADODB.Field
        Public Property Password_mce As UAUADODB.Field
        Public Property DomicilioDifJustificativa_mce As UAUADODB.Field
        Public Property Ambiente_mce As UAUADODB.Field
        Public Property TotalQuadraTorre_mce As UAUADODB.Field
        Public Property CodigoCedente_mce As UAUADODB.Field

    End Class

    ''' <summary>
    ''' Offers two ways to get a column condition. The named property caches one parameter per
    ''' column and registers it once, while TearOff registers a new parameter on every read, so the
    ''' same column can carry several conditions.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Built on first read and kept, so every named property below draws from the same tear-off
        ''' instance.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get

                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Num_mce() As WhereParameter
            Get

                ' The first read registers a condition through TearOff and caches it, and later
                ' reads return the cached parameter without registering again. Example: reading
                ' Where.Num_mce twice adds one condition, while reading Where.TearOff.Num_mce
                ' twice adds two.
                If _Num_mce_W Is Nothing Then
                    _Num_mce_W = TearOff.Num_mce
                End If

                Return _Num_mce_W
            End Get
        End Property

        Public ReadOnly Property NumMapa_mce() As WhereParameter
            Get

                If _NumMapa_mce_W Is Nothing Then
                    ' Same cache-then-register pattern as Num_mce: only the first read of this
                    ' property adds a condition to the entity's Query.
                    _NumMapa_mce_W = TearOff.NumMapa_mce
                End If

                Return _NumMapa_mce_W
            End Get
        End Property

        Public ReadOnly Property CnsCartorio_mce() As WhereParameter
            Get

                If _CnsCartorio_mce_W Is Nothing Then
                    ' Caches the CnsCartorio_mce condition on first read. A value set on the
                    ' returned parameter stays attached to that single registered condition.
                    _CnsCartorio_mce_W = TearOff.CnsCartorio_mce
                End If

                Return _CnsCartorio_mce_W
            End Get
        End Property

        Public ReadOnly Property NumMatriculaImob_mce() As WhereParameter
            Get

                If _NumMatriculaImob_mce_W Is Nothing Then
                    _NumMatriculaImob_mce_W = TearOff.NumMatriculaImob_mce
                End If

                Return _NumMatriculaImob_mce_W
            End Get
        End Property

        Public ReadOnly Property CodUso_mce() As WhereParameter
            Get

                If _CodUso_mce_W Is Nothing Then
                    _CodUso_mce_W = TearOff.CodUso_mce
                End If

                Return _CodUso_mce_W
            End Get
        End Property

        Public ReadOnly Property TipoImplantacao_mce() As WhereParameter
            Get

                If _TipoImplantacao_mce_W Is Nothing Then
                    _TipoImplantacao_mce_W = TearOff.TipoImplantacao_mce
                End If

                Return _TipoImplantacao_mce_W
            End Get
        End Property

        Public ReadOnly Property RegistroIncorporacao_mce() As WhereParameter
            Get

                If _RegistroIncorporacao_mce_W Is Nothing Then
                    _RegistroIncorporacao_mce_W = TearOff.RegistroIncorporacao_mce
                End If

                Return _RegistroIncorporacao_mce_W
            End Get
        End Property

        Public ReadOnly Property AverbacaoRegistro_mce() As WhereParameter
            Get

                If _AverbacaoRegistro_mce_W Is Nothing Then
                    _AverbacaoRegistro_mce_W = TearOff.AverbacaoRegistro_mce
                End If

                Return _AverbacaoRegistro_mce_W
            End Get
        End Property

        Public ReadOnly Property DataRegistro_mce() As WhereParameter
            Get

                If _DataRegistro_mce_W Is Nothing Then
                    _DataRegistro_mce_W = TearOff.DataRegistro_mce
                End If

                Return _DataRegistro_mce_W
            End Get
        End Property

        Public ReadOnly Property UrlLocalizacao_mce() As WhereParameter
            Get

                If _UrlLocalizacao_mce_W Is Nothing Then
                    _UrlLocalizacao_mce_W = TearOff.UrlLocalizacao_mce
                End If

                Return _UrlLocalizacao_mce_W
            End Get
        End Property

        Public ReadOnly Property UrlSiteEmpreendimento_mce() As WhereParameter
            Get

                If _UrlSiteEmpreendimento_mce_W Is Nothing Then
                    _UrlSiteEmpreendimento_mce_W = TearOff.UrlSiteEmpreendimento_mce
                End If

                Return _UrlSiteEmpreendimento_mce_W
            End Get
        End Property

        Public ReadOnly Property DescEmpreendimento_mce() As WhereParameter
            Get

                If _DescEmpreendimento_mce_W Is Nothing Then
                    _DescEmpreendimento_mce_W = TearOff.DescEmpreendimento_mce
                End If

                Return _DescEmpreendimento_mce_W
            End Get
        End Property

        Public ReadOnly Property PatrimonioAfetacao_mce() As WhereParameter
            Get

                If _PatrimonioAfetacao_mce_W Is Nothing Then
                    _PatrimonioAfetacao_mce_W = TearOff.PatrimonioAfetacao_mce
                End If

                Return _PatrimonioAfetacao_mce_W
            End Get
        End Property

        Public ReadOnly Property Averbacao_mce() As WhereParameter
            Get

                If _Averbacao_mce_W Is Nothing Then
                    _Averbacao_mce_W = TearOff.Averbacao_mce
                End If

                Return _Averbacao_mce_W
            End Get
        End Property

        Public ReadOnly Property DataConstPatAfetacao_mce() As WhereParameter
            Get

                If _DataConstPatAfetacao_mce_W Is Nothing Then
                    _DataConstPatAfetacao_mce_W = TearOff.DataConstPatAfetacao_mce
                End If

                Return _DataConstPatAfetacao_mce_W
            End Get
        End Property

        Public ReadOnly Property EmpresaPcb_mce() As WhereParameter
            Get

                If _EmpresaPcb_mce_W Is Nothing Then
                    _EmpresaPcb_mce_W = TearOff.EmpresaPcb_mce
                End If

                Return _EmpresaPcb_mce_W
            End Get
        End Property

        Public ReadOnly Property NumPcb_mce() As WhereParameter
            Get

                If _NumPcb_mce_W Is Nothing Then
                    _NumPcb_mce_W = TearOff.NumPcb_mce
                End If

                Return _NumPcb_mce_W
            End Get
        End Property

        Public ReadOnly Property Username_mce() As WhereParameter
            Get

                If _Username_mce_W Is Nothing Then
                    _Username_mce_W = TearOff.Username_mce
                End If

                Return _Username_mce_W
            End Get
        End Property

        Public ReadOnly Property Password_mce() As WhereParameter
            Get

                If _Password_mce_W Is Nothing Then
                    _Password_mce_W = TearOff.Password_mce
                End If

                Return _Password_mce_W
            End Get
        End Property

        Public ReadOnly Property DomicilioDifJustificativa_mce() As WhereParameter
            Get

                If _DomicilioDifJustificativa_mce_W Is Nothing Then
                    _DomicilioDifJustificativa_mce_W = TearOff.DomicilioDifJustificativa_mce
                End If

                Return _DomicilioDifJustificativa_mce_W
            End Get
        End Property

        Public ReadOnly Property Ambiente_mce() As WhereParameter
            Get

                If _Ambiente_mce_W Is Nothing Then
                    _Ambiente_mce_W = TearOff.Ambiente_mce
                End If

                Return _Ambiente_mce_W
            End Get
        End Property

        Public ReadOnly Property TotalQuadraTorre_mce() As WhereParameter
            Get

                If _TotalQuadraTorre_mce_W Is Nothing Then
                    _TotalQuadraTorre_mce_W = TearOff.TotalQuadraTorre_mce
                End If

                Return _TotalQuadraTorre_mce_W
            End Get
        End Property

        Public ReadOnly Property CodigoCedente_mce() As WhereParameter
            Get

                If _CodigoCedente_mce_W Is Nothing Then
                    _CodigoCedente_mce_W = TearOff.CodigoCedente_mce
                End If

                Return _CodigoCedente_mce_W
            End Get
        End Property


        ''' <summary>
        ''' Clears the cached parameters, then flushes the registered ones from the entity's Query.
        ''' Both are needed: flushing alone would leave cached parameters that Query no longer
        ''' holds, and clearing alone would leave old conditions in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

_Num_mce_W = Nothing
_NumMapa_mce_W = Nothing
_CnsCartorio_mce_W = Nothing
_NumMatriculaImob_mce_W = Nothing
_CodUso_mce_W = Nothing
_TipoImplantacao_mce_W = Nothing
_RegistroIncorporacao_mce_W = Nothing
_AverbacaoRegistro_mce_W = Nothing
_DataRegistro_mce_W = Nothing
_UrlLocalizacao_mce_W = Nothing
_UrlSiteEmpreendimento_mce_W = Nothing
_DescEmpreendimento_mce_W = Nothing
_PatrimonioAfetacao_mce_W = Nothing
_Averbacao_mce_W = Nothing
_DataConstPatAfetacao_mce_W = Nothing
_EmpresaPcb_mce_W = Nothing
_NumPcb_mce_W = Nothing
_Username_mce_W = Nothing
_Password_mce_W = Nothing
_DomicilioDifJustificativa_mce_W = Nothing
_Ambiente_mce_W = Nothing
_TotalQuadraTorre_mce_W = Nothing
_CodigoCedente_mce_W = Nothing
            ' Flushing after the cache fields are cleared means the next property read creates and
            ' registers a fresh parameter.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
''' <summary>
''' One cache field per column, each Nothing until its property is first read and again after
''' WhereClauseReset.
''' </summary>
Private _Num_mce_W As WhereParameter = Nothing
Private _NumMapa_mce_W As WhereParameter = Nothing
Private _CnsCartorio_mce_W As WhereParameter = Nothing
Private _NumMatriculaImob_mce_W As WhereParameter = Nothing
Private _CodUso_mce_W As WhereParameter = Nothing
Private _TipoImplantacao_mce_W As WhereParameter = Nothing
Private _RegistroIncorporacao_mce_W As WhereParameter = Nothing
Private _AverbacaoRegistro_mce_W As WhereParameter = Nothing
Private _DataRegistro_mce_W As WhereParameter = Nothing
Private _UrlLocalizacao_mce_W As WhereParameter = Nothing
Private _UrlSiteEmpreendimento_mce_W As WhereParameter = Nothing
Private _DescEmpreendimento_mce_W As WhereParameter = Nothing
Private _PatrimonioAfetacao_mce_W As WhereParameter = Nothing
Private _Averbacao_mce_W As WhereParameter = Nothing
Private _DataConstPatAfetacao_mce_W As WhereParameter = Nothing
Private _EmpresaPcb_mce_W As WhereParameter = Nothing
Private _NumPcb_mce_W As WhereParameter = Nothing
Private _Username_mce_W As WhereParameter = Nothing
Private _Password_mce_W As WhereParameter = Nothing
Private _DomicilioDifJustificativa_mce_W As WhereParameter = Nothing
Private _Ambiente_mce_W As WhereParameter = Nothing
Private _TotalQuadraTorre_mce_W As WhereParameter = Nothing
Private _CodigoCedente_mce_W As WhereParameter = Nothing

''' <summary>
''' Typed as BusinessEntity, the clause uses only the entity's Query and QuerySource.
''' </summary>
Private _entity As BusinessEntity

Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Each property builds a WhereParameter from the column name, a parameter read from
        ''' Parameters and Operand.Equal. It registers the new parameter under the entity's
        ''' QuerySource before returning it, so the condition is part of the query as soon as the
        ''' property is read.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(false)>
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
    
            Public ReadOnly Property Num_mce() As WhereParameter
                Get
                    ' Equal is the operand every condition starts with here. Because each read
                    ' constructs and registers a new object, two reads give two independent
                    ' conditions on Num_mce.
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.Num_mce, Parameters.Num_mce, WhereParameter.Operand.Equal)
                    ' Registration is keyed by the entity's QuerySource, which ties the condition
                    ' to the MapaConfigEmpreendimento table when other tables are joined.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMapa_mce() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.NumMapa_mce, Parameters.NumMapa_mce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CnsCartorio_mce() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.CnsCartorio_mce, Parameters.CnsCartorio_mce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMatriculaImob_mce() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.NumMatriculaImob_mce, Parameters.NumMatriculaImob_mce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodUso_mce() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.CodUso_mce, Parameters.CodUso_mce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoImplantacao_mce() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.TipoImplantacao_mce, Parameters.TipoImplantacao_mce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RegistroIncorporacao_mce() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.RegistroIncorporacao_mce, Parameters.RegistroIncorporacao_mce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AverbacaoRegistro_mce() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.AverbacaoRegistro_mce, Parameters.AverbacaoRegistro_mce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataRegistro_mce() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.DataRegistro_mce, Parameters.DataRegistro_mce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UrlLocalizacao_mce() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.UrlLocalizacao_mce, Parameters.UrlLocalizacao_mce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UrlSiteEmpreendimento_mce() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.UrlSiteEmpreendimento_mce, Parameters.UrlSiteEmpreendimento_mce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescEmpreendimento_mce() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.DescEmpreendimento_mce, Parameters.DescEmpreendimento_mce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PatrimonioAfetacao_mce() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.PatrimonioAfetacao_mce, Parameters.PatrimonioAfetacao_mce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Averbacao_mce() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.Averbacao_mce, Parameters.Averbacao_mce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataConstPatAfetacao_mce() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.DataConstPatAfetacao_mce, Parameters.DataConstPatAfetacao_mce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaPcb_mce() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.EmpresaPcb_mce, Parameters.EmpresaPcb_mce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPcb_mce() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.NumPcb_mce, Parameters.NumPcb_mce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Username_mce() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.Username_mce, Parameters.Username_mce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Password_mce() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.Password_mce, Parameters.Password_mce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DomicilioDifJustificativa_mce() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.DomicilioDifJustificativa_mce, Parameters.DomicilioDifJustificativa_mce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ambiente_mce() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.Ambiente_mce, Parameters.Ambiente_mce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TotalQuadraTorre_mce() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.TotalQuadraTorre_mce, Parameters.TotalQuadraTorre_mce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoCedente_mce() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.CodigoCedente_mce, Parameters.CodigoCedente_mce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


	''' <summary>
	''' Refers back to the owning WhereClause so the tear-off can reach that clause's entity.
	''' </summary>
	Private _clause as WhereClause
        End Class
    End Class

    ''' <summary>
    ''' Mirrors WhereClause for aggregates with the same cache-then-register pattern. The difference
    ''' is that registration goes through AddAggregateParameter, which takes no table name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public class AggregateClause


        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' Built on first read and reused, so all cached aggregate properties come from one
                ' tear-off.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Num_mce() As AggregateParameter
            Get
                ' The first read registers one aggregate parameter for Num_mce and caches it.
                ' Reading through TearOff instead adds a new aggregate on every read.
                If _Num_mce_W Is Nothing Then
                    _Num_mce_W = TearOff.Num_mce
                End If
                Return _Num_mce_W
            End Get
        End Property

        Public ReadOnly Property NumMapa_mce() As AggregateParameter
            Get
                If _NumMapa_mce_W Is Nothing Then
                    _NumMapa_mce_W = TearOff.NumMapa_mce
                End If
                Return _NumMapa_mce_W
            End Get
        End Property

        Public ReadOnly Property CnsCartorio_mce() As AggregateParameter
            Get
                If _CnsCartorio_mce_W Is Nothing Then
                    _CnsCartorio_mce_W = TearOff.CnsCartorio_mce
                End If
                Return _CnsCartorio_mce_W
            End Get
        End Property

        Public ReadOnly Property NumMatriculaImob_mce() As AggregateParameter
            Get
                If _NumMatriculaImob_mce_W Is Nothing Then
                    _NumMatriculaImob_mce_W = TearOff.NumMatriculaImob_mce
                End If
                Return _NumMatriculaImob_mce_W
            End Get
        End Property

        Public ReadOnly Property CodUso_mce() As AggregateParameter
            Get
                If _CodUso_mce_W Is Nothing Then
                    _CodUso_mce_W = TearOff.CodUso_mce
                End If
                Return _CodUso_mce_W
            End Get
        End Property

        Public ReadOnly Property TipoImplantacao_mce() As AggregateParameter
            Get
                If _TipoImplantacao_mce_W Is Nothing Then
                    _TipoImplantacao_mce_W = TearOff.TipoImplantacao_mce
                End If
                Return _TipoImplantacao_mce_W
            End Get
        End Property

        Public ReadOnly Property RegistroIncorporacao_mce() As AggregateParameter
            Get
                If _RegistroIncorporacao_mce_W Is Nothing Then
                    _RegistroIncorporacao_mce_W = TearOff.RegistroIncorporacao_mce
                End If
                Return _RegistroIncorporacao_mce_W
            End Get
        End Property

        Public ReadOnly Property AverbacaoRegistro_mce() As AggregateParameter
            Get
                If _AverbacaoRegistro_mce_W Is Nothing Then
                    _AverbacaoRegistro_mce_W = TearOff.AverbacaoRegistro_mce
                End If
                Return _AverbacaoRegistro_mce_W
            End Get
        End Property

        Public ReadOnly Property DataRegistro_mce() As AggregateParameter
            Get
                If _DataRegistro_mce_W Is Nothing Then
                    _DataRegistro_mce_W = TearOff.DataRegistro_mce
                End If
                Return _DataRegistro_mce_W
            End Get
        End Property

        Public ReadOnly Property UrlLocalizacao_mce() As AggregateParameter
            Get
                If _UrlLocalizacao_mce_W Is Nothing Then
                    _UrlLocalizacao_mce_W = TearOff.UrlLocalizacao_mce
                End If
                Return _UrlLocalizacao_mce_W
            End Get
        End Property

        Public ReadOnly Property UrlSiteEmpreendimento_mce() As AggregateParameter
            Get
                If _UrlSiteEmpreendimento_mce_W Is Nothing Then
                    _UrlSiteEmpreendimento_mce_W = TearOff.UrlSiteEmpreendimento_mce
                End If
                Return _UrlSiteEmpreendimento_mce_W
            End Get
        End Property

        Public ReadOnly Property DescEmpreendimento_mce() As AggregateParameter
            Get
                If _DescEmpreendimento_mce_W Is Nothing Then
                    _DescEmpreendimento_mce_W = TearOff.DescEmpreendimento_mce
                End If
                Return _DescEmpreendimento_mce_W
            End Get
        End Property

        Public ReadOnly Property PatrimonioAfetacao_mce() As AggregateParameter
            Get
                If _PatrimonioAfetacao_mce_W Is Nothing Then
                    _PatrimonioAfetacao_mce_W = TearOff.PatrimonioAfetacao_mce
                End If
                Return _PatrimonioAfetacao_mce_W
            End Get
        End Property

        Public ReadOnly Property Averbacao_mce() As AggregateParameter
            Get
                If _Averbacao_mce_W Is Nothing Then
                    _Averbacao_mce_W = TearOff.Averbacao_mce
                End If
                Return _Averbacao_mce_W
            End Get
        End Property

        Public ReadOnly Property DataConstPatAfetacao_mce() As AggregateParameter
            Get
                If _DataConstPatAfetacao_mce_W Is Nothing Then
                    _DataConstPatAfetacao_mce_W = TearOff.DataConstPatAfetacao_mce
                End If
                Return _DataConstPatAfetacao_mce_W
            End Get
        End Property

        Public ReadOnly Property EmpresaPcb_mce() As AggregateParameter
            Get
                If _EmpresaPcb_mce_W Is Nothing Then
                    _EmpresaPcb_mce_W = TearOff.EmpresaPcb_mce
                End If
                Return _EmpresaPcb_mce_W
            End Get
        End Property

        Public ReadOnly Property NumPcb_mce() As AggregateParameter
            Get
                If _NumPcb_mce_W Is Nothing Then
                    _NumPcb_mce_W = TearOff.NumPcb_mce
                End If
                Return _NumPcb_mce_W
            End Get
        End Property

        Public ReadOnly Property Username_mce() As AggregateParameter
            Get
                If _Username_mce_W Is Nothing Then
                    _Username_mce_W = TearOff.Username_mce
                End If
                Return _Username_mce_W
            End Get
        End Property

        Public ReadOnly Property Password_mce() As AggregateParameter
            Get
                If _Password_mce_W Is Nothing Then
                    _Password_mce_W = TearOff.Password_mce
                End If
                Return _Password_mce_W
            End Get
        End Property

        Public ReadOnly Property DomicilioDifJustificativa_mce() As AggregateParameter
            Get
                If _DomicilioDifJustificativa_mce_W Is Nothing Then
                    _DomicilioDifJustificativa_mce_W = TearOff.DomicilioDifJustificativa_mce
                End If
                Return _DomicilioDifJustificativa_mce_W
            End Get
        End Property

        Public ReadOnly Property Ambiente_mce() As AggregateParameter
            Get
                If _Ambiente_mce_W Is Nothing Then
                    _Ambiente_mce_W = TearOff.Ambiente_mce
                End If
                Return _Ambiente_mce_W
            End Get
        End Property

        Public ReadOnly Property TotalQuadraTorre_mce() As AggregateParameter
            Get
                If _TotalQuadraTorre_mce_W Is Nothing Then
                    _TotalQuadraTorre_mce_W = TearOff.TotalQuadraTorre_mce
                End If
                Return _TotalQuadraTorre_mce_W
            End Get
        End Property

        Public ReadOnly Property CodigoCedente_mce() As AggregateParameter
            Get
                If _CodigoCedente_mce_W Is Nothing Then
                    _CodigoCedente_mce_W = TearOff.CodigoCedente_mce
                End If
                Return _CodigoCedente_mce_W
            End Get
        End Property


        ''' <summary>
        ''' Clears the cached aggregate parameters, then flushes them from the Query, so the next
        ''' property read registers afresh. The order and the reason match WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

_Num_mce_W = Nothing
_NumMapa_mce_W = Nothing
_CnsCartorio_mce_W = Nothing
_NumMatriculaImob_mce_W = Nothing
_CodUso_mce_W = Nothing
_TipoImplantacao_mce_W = Nothing
_RegistroIncorporacao_mce_W = Nothing
_AverbacaoRegistro_mce_W = Nothing
_DataRegistro_mce_W = Nothing
_UrlLocalizacao_mce_W = Nothing
_UrlSiteEmpreendimento_mce_W = Nothing
_DescEmpreendimento_mce_W = Nothing
_PatrimonioAfetacao_mce_W = Nothing
_Averbacao_mce_W = Nothing
_DataConstPatAfetacao_mce_W = Nothing
_EmpresaPcb_mce_W = Nothing
_NumPcb_mce_W = Nothing
_Username_mce_W = Nothing
_Password_mce_W = Nothing
_DomicilioDifJustificativa_mce_W = Nothing
_Ambiente_mce_W = Nothing
_TotalQuadraTorre_mce_W = Nothing
_CodigoCedente_mce_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
''' <summary>
''' These cache fields reuse the _W suffix of the where clause, but they hold AggregateParameter
''' objects.
''' </summary>
Private _Num_mce_W As AggregateParameter = Nothing
Private _NumMapa_mce_W As AggregateParameter = Nothing
Private _CnsCartorio_mce_W As AggregateParameter = Nothing
Private _NumMatriculaImob_mce_W As AggregateParameter = Nothing
Private _CodUso_mce_W As AggregateParameter = Nothing
Private _TipoImplantacao_mce_W As AggregateParameter = Nothing
Private _RegistroIncorporacao_mce_W As AggregateParameter = Nothing
Private _AverbacaoRegistro_mce_W As AggregateParameter = Nothing
Private _DataRegistro_mce_W As AggregateParameter = Nothing
Private _UrlLocalizacao_mce_W As AggregateParameter = Nothing
Private _UrlSiteEmpreendimento_mce_W As AggregateParameter = Nothing
Private _DescEmpreendimento_mce_W As AggregateParameter = Nothing
Private _PatrimonioAfetacao_mce_W As AggregateParameter = Nothing
Private _Averbacao_mce_W As AggregateParameter = Nothing
Private _DataConstPatAfetacao_mce_W As AggregateParameter = Nothing
Private _EmpresaPcb_mce_W As AggregateParameter = Nothing
Private _NumPcb_mce_W As AggregateParameter = Nothing
Private _Username_mce_W As AggregateParameter = Nothing
Private _Password_mce_W As AggregateParameter = Nothing
Private _DomicilioDifJustificativa_mce_W As AggregateParameter = Nothing
Private _Ambiente_mce_W As AggregateParameter = Nothing
Private _TotalQuadraTorre_mce_W As AggregateParameter = Nothing
Private _CodigoCedente_mce_W As AggregateParameter = Nothing

''' <summary>
''' The same kind of entity reference as in WhereClause. Only Query is used from it here.
''' </summary>
Private _entity As BusinessEntity

Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Each property constructs an AggregateParameter from the column name and its Parameters
        ''' entry, registers it with the entity's Query and returns it. No operand is passed.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(false)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Num_mce() As AggregateParameter
                Get
                    ' The local variable is named where but holds an aggregate parameter. It is
                    ' added to the query's aggregate list, not to its filter.
                    Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Num_mce, Parameters.Num_mce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMapa_mce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = new AggregateParameter(ColumnNames.NumMapa_mce, Parameters.NumMapa_mce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CnsCartorio_mce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = new AggregateParameter(ColumnNames.CnsCartorio_mce, Parameters.CnsCartorio_mce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMatriculaImob_mce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = new AggregateParameter(ColumnNames.NumMatriculaImob_mce, Parameters.NumMatriculaImob_mce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodUso_mce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = new AggregateParameter(ColumnNames.CodUso_mce, Parameters.CodUso_mce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoImplantacao_mce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = new AggregateParameter(ColumnNames.TipoImplantacao_mce, Parameters.TipoImplantacao_mce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RegistroIncorporacao_mce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = new AggregateParameter(ColumnNames.RegistroIncorporacao_mce, Parameters.RegistroIncorporacao_mce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AverbacaoRegistro_mce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = new AggregateParameter(ColumnNames.AverbacaoRegistro_mce, Parameters.AverbacaoRegistro_mce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataRegistro_mce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = new AggregateParameter(ColumnNames.DataRegistro_mce, Parameters.DataRegistro_mce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UrlLocalizacao_mce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = new AggregateParameter(ColumnNames.UrlLocalizacao_mce, Parameters.UrlLocalizacao_mce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UrlSiteEmpreendimento_mce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = new AggregateParameter(ColumnNames.UrlSiteEmpreendimento_mce, Parameters.UrlSiteEmpreendimento_mce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescEmpreendimento_mce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = new AggregateParameter(ColumnNames.DescEmpreendimento_mce, Parameters.DescEmpreendimento_mce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PatrimonioAfetacao_mce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = new AggregateParameter(ColumnNames.PatrimonioAfetacao_mce, Parameters.PatrimonioAfetacao_mce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Averbacao_mce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Averbacao_mce, Parameters.Averbacao_mce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataConstPatAfetacao_mce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = new AggregateParameter(ColumnNames.DataConstPatAfetacao_mce, Parameters.DataConstPatAfetacao_mce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaPcb_mce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = new AggregateParameter(ColumnNames.EmpresaPcb_mce, Parameters.EmpresaPcb_mce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPcb_mce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = new AggregateParameter(ColumnNames.NumPcb_mce, Parameters.NumPcb_mce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Username_mce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Username_mce, Parameters.Username_mce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Password_mce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Password_mce, Parameters.Password_mce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DomicilioDifJustificativa_mce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = new AggregateParameter(ColumnNames.DomicilioDifJustificativa_mce, Parameters.DomicilioDifJustificativa_mce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ambiente_mce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Ambiente_mce, Parameters.Ambiente_mce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TotalQuadraTorre_mce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = new AggregateParameter(ColumnNames.TotalQuadraTorre_mce, Parameters.TotalQuadraTorre_mce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoCedente_mce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = new AggregateParameter(ColumnNames.CodigoCedente_mce, Parameters.CodigoCedente_mce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


''' <summary>
''' Back-reference to the owning AggregateClause so the tear-off can reach that clause's entity.
''' </summary>
Private _clause as AggregateClause
        End Class
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter. Unlike the where and aggregate tear-offs, the join tear-off looks
    ''' up an existing condition by column name before creating one, so reading a column twice does
    ''' not add a duplicate.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is built from the wrapped JoinParameter, not from this clause. Any
        ''' JoinClause that wraps the same parameter sees the same set of conditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' Passes straight through to the JoinParameter, so result columns belong to the join and
        ''' outlive this wrapper.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub


        ''' <summary>
        ''' Protected, so only a derived class can call it. It empties the shared condition
        ''' dictionary and this wrapper's caches together, so a cached field cannot point at a
        ''' condition that was removed.
        ''' </summary>
        protected sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_mce_J = Nothing
            _NumMapa_mce_J = Nothing
            _CnsCartorio_mce_J = Nothing
            _NumMatriculaImob_mce_J = Nothing
            _CodUso_mce_J = Nothing
            _TipoImplantacao_mce_J = Nothing
            _RegistroIncorporacao_mce_J = Nothing
            _AverbacaoRegistro_mce_J = Nothing
            _DataRegistro_mce_J = Nothing
            _UrlLocalizacao_mce_J = Nothing
            _UrlSiteEmpreendimento_mce_J = Nothing
            _DescEmpreendimento_mce_J = Nothing
            _PatrimonioAfetacao_mce_J = Nothing
            _Averbacao_mce_J = Nothing
            _DataConstPatAfetacao_mce_J = Nothing
            _EmpresaPcb_mce_J = Nothing
            _NumPcb_mce_J = Nothing
            _Username_mce_J = Nothing
            _Password_mce_J = Nothing
            _DomicilioDifJustificativa_mce_J = Nothing
            _Ambiente_mce_J = Nothing
            _TotalQuadraTorre_mce_J = Nothing
            _CodigoCedente_mce_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim ColumnName As String

            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim objret As JoinCondition

            ' When the key is already present, the stored condition is returned as it is, and the
            ' Operand argument of this call is not applied to it.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                objret = _joinparameter.JoinConditions.Item(ColumnName)
            Else
                ' A new condition gets an empty string and Nothing for the remaining constructor
                ' arguments, unlike the tear-off path, which passes the table name as its last
                ' argument.
                objret = new JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(objret)
            End If

            Return objret

        End Function

        Public ReadOnly Property Num_mce() As JoinCondition
            Get

                ' Cached per wrapper on first read. The condition itself lives in the
                ' JoinParameter dictionary, so a new wrapper finds it again through the tear-off's
                ' key check.
                If _Num_mce_J Is Nothing Then
                    _Num_mce_J = TearOff.Num_mce
                End If

                Return _Num_mce_J
            End Get
        End Property

        Public ReadOnly Property NumMapa_mce() As JoinCondition
            Get

                If _NumMapa_mce_J Is Nothing Then
                    _NumMapa_mce_J = TearOff.NumMapa_mce
                End If

                Return _NumMapa_mce_J
            End Get
        End Property

        Public ReadOnly Property CnsCartorio_mce() As JoinCondition
            Get

                If _CnsCartorio_mce_J Is Nothing Then
                    _CnsCartorio_mce_J = TearOff.CnsCartorio_mce
                End If

                Return _CnsCartorio_mce_J
            End Get
        End Property

        Public ReadOnly Property NumMatriculaImob_mce() As JoinCondition
            Get

                If _NumMatriculaImob_mce_J Is Nothing Then
                    _NumMatriculaImob_mce_J = TearOff.NumMatriculaImob_mce
                End If

                Return _NumMatriculaImob_mce_J
            End Get
        End Property

        Public ReadOnly Property CodUso_mce() As JoinCondition
            Get

                If _CodUso_mce_J Is Nothing Then
                    _CodUso_mce_J = TearOff.CodUso_mce
                End If

                Return _CodUso_mce_J
            End Get
        End Property

        Public ReadOnly Property TipoImplantacao_mce() As JoinCondition
            Get

                If _TipoImplantacao_mce_J Is Nothing Then
                    _TipoImplantacao_mce_J = TearOff.TipoImplantacao_mce
                End If

                Return _TipoImplantacao_mce_J
            End Get
        End Property

        Public ReadOnly Property RegistroIncorporacao_mce() As JoinCondition
            Get

                If _RegistroIncorporacao_mce_J Is Nothing Then
                    _RegistroIncorporacao_mce_J = TearOff.RegistroIncorporacao_mce
                End If

                Return _RegistroIncorporacao_mce_J
            End Get
        End Property

        Public ReadOnly Property AverbacaoRegistro_mce() As JoinCondition
            Get

                If _AverbacaoRegistro_mce_J Is Nothing Then
                    _AverbacaoRegistro_mce_J = TearOff.AverbacaoRegistro_mce
                End If

                Return _AverbacaoRegistro_mce_J
            End Get
        End Property

        Public ReadOnly Property DataRegistro_mce() As JoinCondition
            Get

                If _DataRegistro_mce_J Is Nothing Then
                    _DataRegistro_mce_J = TearOff.DataRegistro_mce
                End If

                Return _DataRegistro_mce_J
            End Get
        End Property

        Public ReadOnly Property UrlLocalizacao_mce() As JoinCondition
            Get

                If _UrlLocalizacao_mce_J Is Nothing Then
                    _UrlLocalizacao_mce_J = TearOff.UrlLocalizacao_mce
                End If

                Return _UrlLocalizacao_mce_J
            End Get
        End Property

        Public ReadOnly Property UrlSiteEmpreendimento_mce() As JoinCondition
            Get

                If _UrlSiteEmpreendimento_mce_J Is Nothing Then
                    _UrlSiteEmpreendimento_mce_J = TearOff.UrlSiteEmpreendimento_mce
                End If

                Return _UrlSiteEmpreendimento_mce_J
            End Get
        End Property

        Public ReadOnly Property DescEmpreendimento_mce() As JoinCondition
            Get

                If _DescEmpreendimento_mce_J Is Nothing Then
                    _DescEmpreendimento_mce_J = TearOff.DescEmpreendimento_mce
                End If

                Return _DescEmpreendimento_mce_J
            End Get
        End Property

        Public ReadOnly Property PatrimonioAfetacao_mce() As JoinCondition
            Get

                If _PatrimonioAfetacao_mce_J Is Nothing Then
                    _PatrimonioAfetacao_mce_J = TearOff.PatrimonioAfetacao_mce
                End If

                Return _PatrimonioAfetacao_mce_J
            End Get
        End Property

        Public ReadOnly Property Averbacao_mce() As JoinCondition
            Get

                If _Averbacao_mce_J Is Nothing Then
                    _Averbacao_mce_J = TearOff.Averbacao_mce
                End If

                Return _Averbacao_mce_J
            End Get
        End Property

        Public ReadOnly Property DataConstPatAfetacao_mce() As JoinCondition
            Get

                If _DataConstPatAfetacao_mce_J Is Nothing Then
                    _DataConstPatAfetacao_mce_J = TearOff.DataConstPatAfetacao_mce
                End If

                Return _DataConstPatAfetacao_mce_J
            End Get
        End Property

        Public ReadOnly Property EmpresaPcb_mce() As JoinCondition
            Get

                If _EmpresaPcb_mce_J Is Nothing Then
                    _EmpresaPcb_mce_J = TearOff.EmpresaPcb_mce
                End If

                Return _EmpresaPcb_mce_J
            End Get
        End Property

        Public ReadOnly Property NumPcb_mce() As JoinCondition
            Get

                If _NumPcb_mce_J Is Nothing Then
                    _NumPcb_mce_J = TearOff.NumPcb_mce
                End If

                Return _NumPcb_mce_J
            End Get
        End Property

        Public ReadOnly Property Username_mce() As JoinCondition
            Get

                If _Username_mce_J Is Nothing Then
                    _Username_mce_J = TearOff.Username_mce
                End If

                Return _Username_mce_J
            End Get
        End Property

        Public ReadOnly Property Password_mce() As JoinCondition
            Get

                If _Password_mce_J Is Nothing Then
                    _Password_mce_J = TearOff.Password_mce
                End If

                Return _Password_mce_J
            End Get
        End Property

        Public ReadOnly Property DomicilioDifJustificativa_mce() As JoinCondition
            Get

                If _DomicilioDifJustificativa_mce_J Is Nothing Then
                    _DomicilioDifJustificativa_mce_J = TearOff.DomicilioDifJustificativa_mce
                End If

                Return _DomicilioDifJustificativa_mce_J
            End Get
        End Property

        Public ReadOnly Property Ambiente_mce() As JoinCondition
            Get

                If _Ambiente_mce_J Is Nothing Then
                    _Ambiente_mce_J = TearOff.Ambiente_mce
                End If

                Return _Ambiente_mce_J
            End Get
        End Property

        Public ReadOnly Property TotalQuadraTorre_mce() As JoinCondition
            Get

                If _TotalQuadraTorre_mce_J Is Nothing Then
                    _TotalQuadraTorre_mce_J = TearOff.TotalQuadraTorre_mce
                End If

                Return _TotalQuadraTorre_mce_J
            End Get
        End Property

        Public ReadOnly Property CodigoCedente_mce() As JoinCondition
            Get

                If _CodigoCedente_mce_J Is Nothing Then
                    _CodigoCedente_mce_J = TearOff.CodigoCedente_mce
                End If

                Return _CodigoCedente_mce_J
            End Get
        End Property


''' <summary>
''' Per-wrapper caches, cleared by ClearJoinConditions. JoinsProxy builds a new wrapper on every
''' lookup, so these start empty each time.
''' </summary>
Private _Num_mce_J As JoinCondition = Nothing
Private _NumMapa_mce_J As JoinCondition = Nothing
Private _CnsCartorio_mce_J As JoinCondition = Nothing
Private _NumMatriculaImob_mce_J As JoinCondition = Nothing
Private _CodUso_mce_J As JoinCondition = Nothing
Private _TipoImplantacao_mce_J As JoinCondition = Nothing
Private _RegistroIncorporacao_mce_J As JoinCondition = Nothing
Private _AverbacaoRegistro_mce_J As JoinCondition = Nothing
Private _DataRegistro_mce_J As JoinCondition = Nothing
Private _UrlLocalizacao_mce_J As JoinCondition = Nothing
Private _UrlSiteEmpreendimento_mce_J As JoinCondition = Nothing
Private _DescEmpreendimento_mce_J As JoinCondition = Nothing
Private _PatrimonioAfetacao_mce_J As JoinCondition = Nothing
Private _Averbacao_mce_J As JoinCondition = Nothing
Private _DataConstPatAfetacao_mce_J As JoinCondition = Nothing
Private _EmpresaPcb_mce_J As JoinCondition = Nothing
Private _NumPcb_mce_J As JoinCondition = Nothing
Private _Username_mce_J As JoinCondition = Nothing
Private _Password_mce_J As JoinCondition = Nothing
Private _DomicilioDifJustificativa_mce_J As JoinCondition = Nothing
Private _Ambiente_mce_J As JoinCondition = Nothing
Private _TotalQuadraTorre_mce_J As JoinCondition = Nothing
Private _CodigoCedente_mce_J As JoinCondition = Nothing

''' <summary>
''' The join this clause edits. It is shared with the tear-off and with any other wrapper around the
''' same alias.
''' </summary>
Private _joinparameter As JoinParameter

Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Each property returns the condition stored under the plain column name, or creates it
        ''' with Operand.Equal and the literal table name "MapaConfigEmpreendimento" and adds it to
        ''' the join.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(false)>
        Public class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
    
            Public ReadOnly Property Num_mce() As JoinCondition
                Get

                    Dim where As JoinCondition

                    ' The lookup uses the plain column name, the same key AddJoinCondition builds
                    ' when FromJoinClause is Nothing, so both routes share one condition per
                    ' column.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_mce) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Num_mce)
                    Else
                        ' The table name is passed as a literal here rather than read from
                        ' QuerySource.
                        where = new JoinCondition(ColumnNames.Num_mce, Parameters.Num_mce, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property NumMapa_mce() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumMapa_mce) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumMapa_mce)
                    Else
                        where = new JoinCondition(ColumnNames.NumMapa_mce, Parameters.NumMapa_mce, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property CnsCartorio_mce() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CnsCartorio_mce) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.CnsCartorio_mce)
                    Else
                        where = new JoinCondition(ColumnNames.CnsCartorio_mce, Parameters.CnsCartorio_mce, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property NumMatriculaImob_mce() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumMatriculaImob_mce) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumMatriculaImob_mce)
                    Else
                        where = new JoinCondition(ColumnNames.NumMatriculaImob_mce, Parameters.NumMatriculaImob_mce, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property CodUso_mce() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodUso_mce) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.CodUso_mce)
                    Else
                        where = new JoinCondition(ColumnNames.CodUso_mce, Parameters.CodUso_mce, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property TipoImplantacao_mce() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoImplantacao_mce) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.TipoImplantacao_mce)
                    Else
                        where = new JoinCondition(ColumnNames.TipoImplantacao_mce, Parameters.TipoImplantacao_mce, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property RegistroIncorporacao_mce() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.RegistroIncorporacao_mce) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.RegistroIncorporacao_mce)
                    Else
                        where = new JoinCondition(ColumnNames.RegistroIncorporacao_mce, Parameters.RegistroIncorporacao_mce, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property AverbacaoRegistro_mce() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.AverbacaoRegistro_mce) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.AverbacaoRegistro_mce)
                    Else
                        where = new JoinCondition(ColumnNames.AverbacaoRegistro_mce, Parameters.AverbacaoRegistro_mce, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property DataRegistro_mce() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataRegistro_mce) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.DataRegistro_mce)
                    Else
                        where = new JoinCondition(ColumnNames.DataRegistro_mce, Parameters.DataRegistro_mce, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property UrlLocalizacao_mce() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UrlLocalizacao_mce) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.UrlLocalizacao_mce)
                    Else
                        where = new JoinCondition(ColumnNames.UrlLocalizacao_mce, Parameters.UrlLocalizacao_mce, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property UrlSiteEmpreendimento_mce() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UrlSiteEmpreendimento_mce) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.UrlSiteEmpreendimento_mce)
                    Else
                        where = new JoinCondition(ColumnNames.UrlSiteEmpreendimento_mce, Parameters.UrlSiteEmpreendimento_mce, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property DescEmpreendimento_mce() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DescEmpreendimento_mce) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.DescEmpreendimento_mce)
                    Else
                        where = new JoinCondition(ColumnNames.DescEmpreendimento_mce, Parameters.DescEmpreendimento_mce, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property PatrimonioAfetacao_mce() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PatrimonioAfetacao_mce) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.PatrimonioAfetacao_mce)
                    Else
                        where = new JoinCondition(ColumnNames.PatrimonioAfetacao_mce, Parameters.PatrimonioAfetacao_mce, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property Averbacao_mce() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Averbacao_mce) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Averbacao_mce)
                    Else
                        where = new JoinCondition(ColumnNames.Averbacao_mce, Parameters.Averbacao_mce, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property DataConstPatAfetacao_mce() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataConstPatAfetacao_mce) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.DataConstPatAfetacao_mce)
                    Else
                        where = new JoinCondition(ColumnNames.DataConstPatAfetacao_mce, Parameters.DataConstPatAfetacao_mce, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property EmpresaPcb_mce() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpresaPcb_mce) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.EmpresaPcb_mce)
                    Else
                        where = new JoinCondition(ColumnNames.EmpresaPcb_mce, Parameters.EmpresaPcb_mce, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property NumPcb_mce() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPcb_mce) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumPcb_mce)
                    Else
                        where = new JoinCondition(ColumnNames.NumPcb_mce, Parameters.NumPcb_mce, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property Username_mce() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Username_mce) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Username_mce)
                    Else
                        where = new JoinCondition(ColumnNames.Username_mce, Parameters.Username_mce, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property Password_mce() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Password_mce) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Password_mce)
                    Else
                        where = new JoinCondition(ColumnNames.Password_mce, Parameters.Password_mce, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property DomicilioDifJustificativa_mce() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DomicilioDifJustificativa_mce) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.DomicilioDifJustificativa_mce)
                    Else
                        where = new JoinCondition(ColumnNames.DomicilioDifJustificativa_mce, Parameters.DomicilioDifJustificativa_mce, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property Ambiente_mce() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ambiente_mce) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Ambiente_mce)
                    Else
                        where = new JoinCondition(ColumnNames.Ambiente_mce, Parameters.Ambiente_mce, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property TotalQuadraTorre_mce() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TotalQuadraTorre_mce) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.TotalQuadraTorre_mce)
                    Else
                        where = new JoinCondition(ColumnNames.TotalQuadraTorre_mce, Parameters.TotalQuadraTorre_mce, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property CodigoCedente_mce() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoCedente_mce) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.CodigoCedente_mce)
                    Else
                        where = new JoinCondition(ColumnNames.CodigoCedente_mce, Parameters.CodigoCedente_mce, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property


	''' <summary>
	''' Holds the JoinParameter rather than the outer clause, which is why JoinClause passes its
	''' parameter in when it builds this tear-off.
	''' </summary>
	Private _clause as JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' Extends ListJoinsParameter with a lookup by alias that returns a typed JoinClause wrapper
    ''' for this table's columns.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public class JoinsProxy
        Inherits ListJoinsParameter

        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Each successful lookup wraps the stored JoinParameter in a new JoinClause, so
                ' cached fields on a previous wrapper are not carried over. The conditions remain
                ' in the JoinParameter.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An unknown alias gives Nothing rather than throwing, so a caller must check
                    ' the result before reading a column from it.
                    Return Nothing
                End If
            End Get
        End Property
    End Class

#End Region
End Class
