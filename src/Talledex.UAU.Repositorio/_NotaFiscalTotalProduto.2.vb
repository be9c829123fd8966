' Presents the numeric and flag columns of this entity as strings, and builds the ADO commands
' that insert, update and delete its rows. Every s_ property has the same shape. The getter
' returns String.Empty for a null column, and otherwise formats the GetField value with
' GetDoubleAsString or GetBooleanAsString. The setter nulls the column for empty text, and
' otherwise converts the text with the matching Set helper and assigns it to the typed property.
' Where and Aggregate each build one clause object on first read, bound to this entity and cached
' in _whereClause and _aggregateClause. The insert and update builders both need CreateParameters
' to fill cmd.Parameters before any SQL text is built, and the delete builder appends only the two
' key parameters.
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _NotaFiscalTotalProduto
    Inherits SqlClientEntity

#Region "Query Logic"
#End Region


#Region "Properties   "

    '
    ' Properties. Standard Field Getters/Setters.
    '
#Region "s_ValIcmsSub_nftp"
    ''' <summary>
    ''' Text form of the ValIcmsSub_nftp numeric column. This shape repeats for every numeric s_
    ''' property below, and only the column name changes.
    ''' </summary>
    Public Overridable Property s_ValIcmsSub_nftp As String
        Get
            ' The property returns String but data is typed Object, so the text from
            ' GetDoubleAsString is turned back into a String at the Return.
            Dim data As Object
            ' The null check comes before GetField, so a null column never reaches
            ' GetDoubleAsString.
            If IsColumnNull("ValIcmsSub_nftp") Then
                ' The getter maps null to String.Empty and the setter maps String.Empty to null.
                ' Reading this property and writing the result back therefore leaves a null column
                ' null.
                Return String.Empty
            End If
            ' The column name appears in IsColumnNull, in fields, in the GetField name argument
            ' and in SetColumnNull. All four must name the same column, or the null check and the
            ' read would look at different columns.
            data = GetDoubleAsString(GetField(fields.ValIcmsSub_nftp, "ValIcmsSub_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also nulls the column. Whitespace such as " " is not empty, so it goes on to
            ' SetDoubleAsString.
            If (String.Empty = Value) Then
                ' SetColumnNull writes the column directly and skips the typed ValIcmsSub_nftp
                ' setter, so nothing that setter does runs when the text is empty.
                SetColumnNull("ValIcmsSub_nftp")
                ' Returning here keeps empty text away from SetDoubleAsString, so the column
                ' stays null.
                Return
            End If
            ' The value goes through the typed ValIcmsSub_nftp property, so whatever that
            ' setter does also applies here.
            ValIcmsSub_nftp = SetDoubleAsString(Value)
        End Set
    End Property
#End Region
#Region "s_ValFrete_nftp"
    ''' <summary>
    ''' Example: assigning "" calls SetColumnNull("ValFrete_nftp"). A later read finds the column
    ''' null and returns String.Empty without calling GetField or GetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_ValFrete_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("ValFrete_nftp") Then
                Return String.Empty
            End If
            ' Trace for a stored value: IsColumnNull is False, GetField fetches the value and
            ' GetDoubleAsString turns it into the text that is returned.
            data = GetDoubleAsString(GetField(fields.ValFrete_nftp, "ValFrete_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("ValFrete_nftp")
                Return
            End If
            ' Any text that is not empty, such as "12,5" or "abc", is passed as it is. Whether it
            ' is accepted, and how it is parsed, is decided by SetDoubleAsString and the typed
            ' setter.
            ValFrete_nftp = SetDoubleAsString(Value)
        End Set
    End Property
#End Region
#Region "s_ValSeguro_nftp"
    ''' <summary>
    ''' Because null maps to String.Empty in both directions, copying s_ValSeguro_nftp from one
    ''' entity to another keeps a null as null instead of turning it into a number.
    ''' </summary>
    Public Overridable Property s_ValSeguro_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("ValSeguro_nftp") Then
                Return String.Empty
            End If
            ' The getter writes nothing back, so reading it on any row leaves that row's data
            ' unchanged.
            data = GetDoubleAsString(GetField(fields.ValSeguro_nftp, "ValSeguro_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("ValSeguro_nftp")
                Return
            End If
            ValSeguro_nftp = SetDoubleAsString(Value)
        End Set
    End Property
#End Region
#Region "s_ValDespAcess_nftp"
    Public Overridable Property s_ValDespAcess_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("ValDespAcess_nftp") Then
                Return String.Empty
            End If
            ' GetField gets both fields.ValDespAcess_nftp and the text name, so a rename has to
            ' update both arguments together.
            data = GetDoubleAsString(GetField(fields.ValDespAcess_nftp, "ValDespAcess_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("ValDespAcess_nftp")
                Return
            End If
            ValDespAcess_nftp = SetDoubleAsString(Value)
        End Set
    End Property
#End Region
#Region "s_ValIpi_nftp"
    Public Overridable Property s_ValIpi_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("ValIpi_nftp") Then
                Return String.Empty
            End If
            ' This is the same read path as the other numeric properties. Only a non-null
            ' ValIpi_nftp ever reaches GetDoubleAsString.
            data = GetDoubleAsString(GetField(fields.ValIpi_nftp, "ValIpi_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("ValIpi_nftp")
                Return
            End If
            ValIpi_nftp = SetDoubleAsString(Value)
        End Set
    End Property
#End Region
#Region "s_SomaTotNFIcmsSub_nftp"
    ''' <summary>
    ''' This is the first flag column. It keeps the same null and empty rules as the numeric
    ''' ones, but converts with GetBooleanAsString and SetBooleanAsString.
    ''' </summary>
    Public Overridable Property s_SomaTotNFIcmsSub_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("SomaTotNFIcmsSub_nftp") Then
                Return String.Empty
            End If
            ' Reached only for a non-null column, the same as in the numeric getters.
            data = GetBooleanAsString(GetField(fields.SomaTotNFIcmsSub_nftp, "SomaTotNFIcmsSub_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("SomaTotNFIcmsSub_nftp")
                Return
            End If
            ' Nothing and String.Empty were filtered out above. Any other text, including "0"
            ' or " ", is handed to SetBooleanAsString.
            SomaTotNFIcmsSub_nftp = SetBooleanAsString(Value)
        End Set
    End Property
#End Region
#Region "s_IncideIcmsFrete_nftp"
    ''' <summary>
    ''' This has the same flag shape as the other flag properties. Callers should test for
    ''' String.Empty to find an unset flag, because the null branch returns it before
    ''' GetBooleanAsString is reached.
    ''' </summary>
    Public Overridable Property s_IncideIcmsFrete_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("IncideIcmsFrete_nftp") Then
                Return String.Empty
            End If
            data = GetBooleanAsString(GetField(fields.IncideIcmsFrete_nftp, "IncideIcmsFrete_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("IncideIcmsFrete_nftp")
                Return
            End If
            ' Assigning through the typed IncideIcmsFrete_nftp property means the converted value
            ' from SetBooleanAsString is stored, not the text.
            IncideIcmsFrete_nftp = SetBooleanAsString(Value)
        End Set
    End Property
#End Region
#Region "s_SomaTotNfFrete_nftp"
    ''' <summary>
    ''' Example: setting s_SomaTotNfFrete_nftp to Nothing takes the String.Empty branch and nulls
    ''' SomaTotNfFrete_nftp. It returns before SetBooleanAsString is called.
    ''' </summary>
    Public Overridable Property s_SomaTotNfFrete_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("SomaTotNfFrete_nftp") Then
                Return String.Empty
            End If
            ' Trace for a set flag: IsColumnNull is False, GetField returns the stored flag and
            ' GetBooleanAsString produces the returned text.
            data = GetBooleanAsString(GetField(fields.SomaTotNfFrete_nftp, "SomaTotNfFrete_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("SomaTotNfFrete_nftp")
                Return
            End If
            SomaTotNfFrete_nftp = SetBooleanAsString(Value)
        End Set
    End Property
#End Region
#Region "s_IncideIcmsSeguro_nftp"
    Public Overridable Property s_IncideIcmsSeguro_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("IncideIcmsSeguro_nftp") Then
                Return String.Empty
            End If
            ' Each flag setter touches only its own column. Setting IncideIcmsSeguro_nftp does not
            ' change SomaTotNfSeguro_nftp, and setting SomaTotNfSeguro_nftp does not change
            ' IncideIcmsSeguro_nftp.
            data = GetBooleanAsString(GetField(fields.IncideIcmsSeguro_nftp, "IncideIcmsSeguro_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("IncideIcmsSeguro_nftp")
                Return
            End If
            IncideIcmsSeguro_nftp = SetBooleanAsString(Value)
        End Set
    End Property
#End Region
#Region "s_SomaTotNfSeguro_nftp"
    Public Overridable Property s_SomaTotNfSeguro_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("SomaTotNfSeguro_nftp") Then
                Return String.Empty
            End If
            data = GetBooleanAsString(GetField(fields.SomaTotNfSeguro_nftp, "SomaTotNfSeguro_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("SomaTotNfSeguro_nftp")
                Return
            End If
            SomaTotNfSeguro_nftp = SetBooleanAsString(Value)
        End Set
    End Property
#End Region
#Region "s_IncideIcmsDespAcess_nftp"
    Public Overridable Property s_IncideIcmsDespAcess_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("IncideIcmsDespAcess_nftp") Then
                Return String.Empty
            End If
            ' The flag conversion is used on both sides of this property. Switching one side to
            ' the numeric helpers would make text that is written fail to read back in the same
            ' form.
            data = GetBooleanAsString(GetField(fields.IncideIcmsDespAcess_nftp, "IncideIcmsDespAcess_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("IncideIcmsDespAcess_nftp")
                Return
            End If
            IncideIcmsDespAcess_nftp = SetBooleanAsString(Value)
        End Set
    End Property
#End Region
#Region "s_SomaTotNfDespAcess_nftp"
    Public Overridable Property s_SomaTotNfDespAcess_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("SomaTotNfDespAcess_nftp") Then
                Return String.Empty
            End If
            ' Null handling here is the same as for numeric columns, so an empty result does not
            ' tell a caller whether the column is a flag or a number.
            data = GetBooleanAsString(GetField(fields.SomaTotNfDespAcess_nftp, "SomaTotNfDespAcess_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("SomaTotNfDespAcess_nftp")
                Return
            End If
            SomaTotNfDespAcess_nftp = SetBooleanAsString(Value)
        End Set
    End Property
#End Region
#Region "s_ValDesconto_nftp"
    ''' <summary>
    ''' ValDesconto_nftp goes back to the numeric pattern, not the flag pattern of the
    ''' properties just above.
    ''' </summary>
    Public Overridable Property s_ValDesconto_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("ValDesconto_nftp") Then
                Return String.Empty
            End If
            ' The numeric conversion must be used in both the getter and the setter. Changing one
            ' side alone would make text written through this property fail to read back in the
            ' same form.
            data = GetDoubleAsString(GetField(fields.ValDesconto_nftp, "ValDesconto_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("ValDesconto_nftp")
                Return
            End If
            ValDesconto_nftp = SetDoubleAsString(Value)
        End Set
    End Property
#End Region
#Region "s_ValBaseIPI_nftp"
    Public Overridable Property s_ValBaseIPI_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("ValBaseIPI_nftp") Then
                Return String.Empty
            End If
            ' The same column name is used in four places in this region. They must all agree for
            ' the null check, the read and the null write to affect ValBaseIPI_nftp.
            data = GetDoubleAsString(GetField(fields.ValBaseIPI_nftp, "ValBaseIPI_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("ValBaseIPI_nftp")
                Return
            End If
            ValBaseIPI_nftp = SetDoubleAsString(Value)
        End Set
    End Property
#End Region
#Region "s_ValBasePisDebito_nftp"
    ''' <summary>
    ''' The base and amount columns in the next regions each follow the numeric shape on their own.
    ''' Setting a base to empty does not null the matching amount.
    ''' </summary>
    Public Overridable Property s_ValBasePisDebito_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("ValBasePisDebito_nftp") Then
                Return String.Empty
            End If
            data = GetDoubleAsString(GetField(fields.ValBasePisDebito_nftp, "ValBasePisDebito_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("ValBasePisDebito_nftp")
                Return
            End If
            ValBasePisDebito_nftp = SetDoubleAsString(Value)
        End Set
    End Property
#End Region
#Region "s_ValPisDebito_nftp"
    Public Overridable Property s_ValPisDebito_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("ValPisDebito_nftp") Then
                Return String.Empty
            End If
            data = GetDoubleAsString(GetField(fields.ValPisDebito_nftp, "ValPisDebito_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("ValPisDebito_nftp")
                Return
            End If
            ValPisDebito_nftp = SetDoubleAsString(Value)
        End Set
    End Property
#End Region
#Region "s_ValBaseCofinsDebito_nftp"
    Public Overridable Property s_ValBaseCofinsDebito_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("ValBaseCofinsDebito_nftp") Then
                Return String.Empty
            End If
            ' This reads only ValBaseCofinsDebito_nftp. No value here is derived from
            ' ValCofinsDebito_nftp or any other column.
            data = GetDoubleAsString(GetField(fields.ValBaseCofinsDebito_nftp, "ValBaseCofinsDebito_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("ValBaseCofinsDebito_nftp")
                Return
            End If
            ValBaseCofinsDebito_nftp = SetDoubleAsString(Value)
        End Set
    End Property
#End Region
#Region "s_ValCofinsDebito_nftp"
    Public Overridable Property s_ValCofinsDebito_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("ValCofinsDebito_nftp") Then
                Return String.Empty
            End If
            ' A null ValCofinsDebito_nftp reads as String.Empty, not as a zero, so callers that
            ' add these values have to handle the empty text themselves.
            data = GetDoubleAsString(GetField(fields.ValCofinsDebito_nftp, "ValCofinsDebito_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("ValCofinsDebito_nftp")
                Return
            End If
            ValCofinsDebito_nftp = SetDoubleAsString(Value)
        End Set
    End Property
#End Region
#Region "s_IncideIPIFrete_nftp"
    ''' <summary>
    ''' The flag pattern applies again to the IPI incidence columns, up to and including
    ''' IncideIPIDesconto_nftp.
    ''' </summary>
    Public Overridable Property s_IncideIPIFrete_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("IncideIPIFrete_nftp") Then
                Return String.Empty
            End If
            data = GetBooleanAsString(GetField(fields.IncideIPIFrete_nftp, "IncideIPIFrete_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("IncideIPIFrete_nftp")
                Return
            End If
            IncideIPIFrete_nftp = SetBooleanAsString(Value)
        End Set
    End Property
#End Region
#Region "s_IncideIPISeguro_nftp"
    Public Overridable Property s_IncideIPISeguro_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("IncideIPISeguro_nftp") Then
                Return String.Empty
            End If
            ' This returns String.Empty for a null column and otherwise the text from
            ' GetBooleanAsString, the same as IncideIPIFrete_nftp above.
            data = GetBooleanAsString(GetField(fields.IncideIPISeguro_nftp, "IncideIPISeguro_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("IncideIPISeguro_nftp")
                Return
            End If
            IncideIPISeguro_nftp = SetBooleanAsString(Value)
        End Set
    End Property
#End Region
#Region "s_IncideIPIDespAcess_nftp"
    Public Overridable Property s_IncideIPIDespAcess_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("IncideIPIDespAcess_nftp") Then
                Return String.Empty
            End If
            ' Only the column name differs from the neighbouring IPI flag properties. The null
            ' check, the read and the conversion all follow the same order.
            data = GetBooleanAsString(GetField(fields.IncideIPIDespAcess_nftp, "IncideIPIDespAcess_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("IncideIPIDespAcess_nftp")
                Return
            End If
            IncideIPIDespAcess_nftp = SetBooleanAsString(Value)
        End Set
    End Property
#End Region
#Region "s_IncideIPIDesconto_nftp"
    Public Overridable Property s_IncideIPIDesconto_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("IncideIPIDesconto_nftp") Then
                Return String.Empty
            End If
            data = GetBooleanAsString(GetField(fields.IncideIPIDesconto_nftp, "IncideIPIDesconto_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("IncideIPIDesconto_nftp")
                Return
            End If
            IncideIPIDesconto_nftp = SetBooleanAsString(Value)
        End Set
    End Property
#End Region
#Region "s_ValICMSUFDest_nftp"
    ''' <summary>
    ''' The numeric pattern applies from here to the end of the region.
    ''' </summary>
    Public Overridable Property s_ValICMSUFDest_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("ValICMSUFDest_nftp") Then
                Return String.Empty
            End If
            data = GetDoubleAsString(GetField(fields.ValICMSUFDest_nftp, "ValICMSUFDest_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("ValICMSUFDest_nftp")
                Return
            End If
            ValICMSUFDest_nftp = SetDoubleAsString(Value)
        End Set
    End Property
#End Region
#Region "s_ValICMSDiferido_nftp"
    Public Overridable Property s_ValICMSDiferido_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("ValICMSDiferido_nftp") Then
                Return String.Empty
            End If
            ' A null ValICMSDiferido_nftp stops at the IsColumnNull branch, so GetField is called
            ' only for columns that hold a value.
            data = GetDoubleAsString(GetField(fields.ValICMSDiferido_nftp, "ValICMSDiferido_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("ValICMSDiferido_nftp")
                Return
            End If
            ValICMSDiferido_nftp = SetDoubleAsString(Value)
        End Set
    End Property
#End Region
#Region "s_ValCMSDesonerado_nftp"
    Public Overridable Property s_ValCMSDesonerado_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("ValCMSDesonerado_nftp") Then
                Return String.Empty
            End If
            ' ValCMSDesonerado_nftp is spelled the same way in fields, in IsColumnNull and in the
            ' typed property. Renaming it in only some of these places would break the link
            ' between them.
            data = GetDoubleAsString(GetField(fields.ValCMSDesonerado_nftp, "ValCMSDesonerado_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("ValCMSDesonerado_nftp")
                Return
            End If
            ValCMSDesonerado_nftp = SetDoubleAsString(Value)
        End Set
    End Property
#End Region
#Region "s_ValBaseCBSIBS_nftp"
    ''' <summary>
    ''' The base column is independent of ValCBS_nftp, ValIBSUF_nftp and ValIBSMunicipio_nftp. No
    ''' setter here recalculates or nulls another column.
    ''' </summary>
    Public Overridable Property s_ValBaseCBSIBS_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("ValBaseCBSIBS_nftp") Then
                Return String.Empty
            End If
            data = GetDoubleAsString(GetField(fields.ValBaseCBSIBS_nftp, "ValBaseCBSIBS_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("ValBaseCBSIBS_nftp")
                Return
            End If
            ValBaseCBSIBS_nftp = SetDoubleAsString(Value)
        End Set
    End Property
#End Region
#Region "s_ValCBS_nftp"
    Public Overridable Property s_ValCBS_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("ValCBS_nftp") Then
                Return String.Empty
            End If
            ' A read returns String.Empty for null and formatted text otherwise. The getter never
            ' throws for a null ValCBS_nftp, because GetField is skipped.
            data = GetDoubleAsString(GetField(fields.ValCBS_nftp, "ValCBS_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("ValCBS_nftp")
                Return
            End If
            ValCBS_nftp = SetDoubleAsString(Value)
        End Set
    End Property
#End Region
#Region "s_ValIBSUF_nftp"
    Public Overridable Property s_ValIBSUF_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("ValIBSUF_nftp") Then
                Return String.Empty
            End If
            ' This follows the same path as every numeric getter above, keyed only by the
            ' ValIBSUF_nftp name.
            data = GetDoubleAsString(GetField(fields.ValIBSUF_nftp, "ValIBSUF_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("ValIBSUF_nftp")
                Return
            End If
            ValIBSUF_nftp = SetDoubleAsString(Value)
        End Set
    End Property
#End Region
#Region "s_ValIBSMunicipio_nftp"
    ''' <summary>
    ''' Adding another text property means copying this region and changing the column name in
    ''' IsColumnNull, fields, the GetField argument, SetColumnNull and the typed property
    ''' assignment.
    ''' </summary>
    Public Overridable Property s_ValIBSMunicipio_nftp As String
        Get
            Dim data As Object
            If IsColumnNull("ValIBSMunicipio_nftp") Then
                Return String.Empty
            End If
            data = GetDoubleAsString(GetField(fields.ValIBSMunicipio_nftp, "ValIBSMunicipio_nftp"))
            Return data
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                SetColumnNull("ValIBSMunicipio_nftp")
                Return
            End If
            ValIBSMunicipio_nftp = SetDoubleAsString(Value)
        End Set
    End Property
#End Region

#End Region

#Region "Where Clause"
    Public ReadOnly Property Where As WhereClause
        Get
            ' The clause is built on first read and passed Me, which binds it to this entity.
            ' Later reads return the same instance.
            If (_whereClause Is Nothing) Then
                ' Passing Me links the clause to this instance only. A second entity object builds
                ' and keeps its own clause.
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property
#End Region

#Region "Aggregate Clause"
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            ' Same lazy creation as Where, but kept in its own field.
            If (_aggregateClause Is Nothing) Then
                ' Where and Aggregate are independent. Creating one does not create or reset the
                ' other.
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Builds a positional INSERT with one bracketed column and one "?" for each parameter
    ''' CreateParameters appends, in the same order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        ' A new command is built on each call, so parameters appended for an earlier insert never
        ' carry over.
        Dim cmd As Command = New CommandClass()
        ' The two builders grow together. One gets "[name]," and the other "?," for each
        ' parameter, so both end with exactly one trailing comma.
        Dim strColumns As StringBuilder = New StringBuilder()
        Dim strValues As StringBuilder = New StringBuilder()

        ' adCmdText marks CommandText as SQL text rather than a table or procedure name.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' This must run before the loop, because the column list is read from the parameters
        ' it appends.
        CreateParameters(cmd)

        ' Example with parameters @A, @B and @C: after the loop strColumns holds "[A],[B],[C],"
        ' and strValues holds "?,?,?,".
        For Each param As Parameter In cmd.Parameters
            strColumns.Append("[")
            ' Replace removes every "@" in the name, not only a leading one. For example,
            ' "@NumNf_nftp" becomes the column [NumNf_nftp].
            strColumns.Append(param.Name.Replace("@", ""))
            strColumns.Append("],")

            ' Placeholders are positional, so the nth "?" binds to the nth parameter. The
            ' column list is built in the same pass to keep the two aligned.
            strValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. With parameters Empresa_nftp and
        ' NumNf_nftp, this gives INSERT INTO [source] ([Empresa_nftp],[NumNf_nftp]) VALUES
        ' (?,?). At least one parameter is needed: with none, Length - 1 is -1 and ToString
        ' throws ArgumentOutOfRangeException.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strColumns.ToString(0, strColumns.Length - 1), strValues.ToString(0, strValues.Length - 1))

        ' Nothing here sets a connection or runs the command. Only its text and parameters are
        ' prepared.
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same parameter set as the insert, and GetSQLUpdate turns it into the statement
    ''' text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        ' As in the insert builder, a new command is made on each call, so parameter sets never
        ' build up across updates.
        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The parameters must exist before GetSQLUpdate reads cmd.Parameters.
        CreateParameters(cmd)

        ' The statement text depends only on what GetSQLUpdate makes of the parameters that
        ' CreateParameters appended just before.
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Deletes by the two key columns only, so no other field parameter is sent.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim strSql As StringBuilder = New StringBuilder
        ' This command carries only the two key parameters, so other field values play no part in
        ' the delete.
        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The append order here fixes the order of the parameters that the declaration below
        ' is built from.
        cmd.Parameters.Append(Parameters.Empresa_nftp)
        ' The values of Empresa_nftp and NumNf_nftp taken from Parameters are the only inputs that
        ' choose which rows the DELETE removes.
        cmd.Parameters.Append(Parameters.NumNf_nftp)

        ' This line assigns CommandText rather than appending to it, so it has to come first.
        ' Moving it after the DELETE line would replace that statement.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The DELETE is concatenated after the declaration text. QuerySource is bracketed as
        ' an identifier, and the WHERE condition comes from GetWherePrimaryKey.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()

        Return cmd
    End Function


End Class
