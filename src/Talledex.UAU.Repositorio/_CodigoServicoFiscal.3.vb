' Exposes the columns of one fiscal service code record as strings, along with lazily built query
' helpers and the ADO commands used to insert, update and delete that record. Each string property
' reads by checking IsColumnNull first, then passes GetField through a base-class Get...AsString
' helper. Each one writes either by clearing the column with SetColumnNull or by assigning the
' typed property from the matching Set...AsString helper. The command builders all start from the
' parameter collection: insert and update call CreateParameters and derive their SQL from it,
' while delete appends only the Num_csf parameter. Insert leaves Num_csf out of the column list
' and returns it through SCOPE_IDENTITY(), so a new row gets its key from the database.
Imports Talledex.UAU.DAL

Imports System.Text

Partial Public MustInherit Class _CodigoServicoFiscal
    Inherits SqlClientEntity

    ''' <summary>
    ''' String view of an integer column, intended for text-based binding. A NULL column reads as
    ''' String.Empty, and String.Empty written here becomes NULL again, so an empty string stands
    ''' for "no value" in both directions.
    ''' </summary>
    Public Overridable Property s_NumCimpINSS_csf As String
        Get
            ' The null test runs before GetField, so a NULL never reaches the integer-to-text
            ' conversion.
            If Me.IsColumnNull(ColumnNames.NumCimpINSS_csf) Then
                Return String.Empty
            Else
                ' GetField is given both the fields entry and the column name, and
                ' GetIntegerAsString turns the stored integer into the returned text.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCimpINSS_csf, ColumnNames.NumCimpINSS_csf))
            End If
        End Get
        Set(ByVal Value As String)
            ' Visual Basic's string = operator treats Nothing as equal to "", so both Nothing and
            ' "" clear the column. Text such as " " is not empty and goes on to the integer
            ' conversion instead.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumCimpINSS_csf)
            Else
                ' The converted value is assigned through the typed NumCimpINSS_csf property
                ' rather than stored directly, so whatever that property's setter does also
                ' happens here.
                Me.NumCimpINSS_csf = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null/empty mapping as the integer properties, but for a double column, with
    ''' GetDoubleAsString and SetDoubleAsString doing the text conversion in each direction.
    ''' </summary>
    Public Overridable Property s_PorcBaseCalculoISS_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcBaseCalculoISS_csf) Then
                Return String.Empty
            Else
                ' The textual form of the double, such as its decimal separator, is whatever
                ' GetDoubleAsString produces. Callers parsing this text must expect that format.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcBaseCalculoISS_csf, ColumnNames.PorcBaseCalculoISS_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.PorcBaseCalculoISS_csf)
            Else
                ' Text written here must be acceptable to SetDoubleAsString. The typed
                ' PorcBaseCalculoISS_csf property receives the converted number.
                Me.PorcBaseCalculoISS_csf = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column handled exactly like s_PorcBaseCalculoISS_csf: NULL reads as String.Empty, and
    ''' an empty or Nothing value writes NULL.
    ''' </summary>
    Public Overridable Property s_PorcISS_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcISS_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcISS_csf, ColumnNames.PorcISS_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.PorcISS_csf)
            Else
                Me.PorcISS_csf = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column exposed as text. Only the base helpers GetBooleanAsString and
    ''' SetBooleanAsString decide which strings represent true and false.
    ''' </summary>
    Public Overridable Property s_DeduzirNfISS_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.DeduzirNfISS_csf) Then
                Return String.Empty
            Else
                ' Reached only when the column is not NULL, so the boolean text never has to
                ' represent a missing value.
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.DeduzirNfISS_csf, ColumnNames.DeduzirNfISS_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DeduzirNfISS_csf)
            Else
                Me.DeduzirNfISS_csf = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column with the same mapping as s_NumCimpINSS_csf. Clearing it with "" is the only
    ''' way to store NULL through this string property.
    ''' </summary>
    Public Overridable Property s_NumCimpISS_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCimpISS_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCimpISS_csf, ColumnNames.NumCimpISS_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumCimpISS_csf)
            Else
                Me.NumCimpISS_csf = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column exposed as text. Values written here go through SetByteAsString, so they must
    ''' fit that helper's byte conversion.
    ''' </summary>
    Public Overridable Property s_UsoPara_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.UsoPara_csf) Then
                Return String.Empty
            Else
                ' GetByteAsString formats the stored byte. A NULL column never reaches this line
                ' and reads as String.Empty instead.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.UsoPara_csf, ColumnNames.UsoPara_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsoPara_csf)
            Else
                Me.UsoPara_csf = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column wrapped the same way as the numeric ones. Because NULL reads as String.Empty and
    ''' String.Empty writes NULL, an empty text value cannot be stored or told apart from NULL
    ''' through this property.
    ''' </summary>
    Public Overridable Property s_CodigoTtsr_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.CodigoTtsr_csf) Then
                Return String.Empty
            Else
                ' GetStringAsString and SetStringAsString are used even though the column already
                ' holds text, which keeps every s_ property on the same helper pattern.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoTtsr_csf, ColumnNames.CodigoTtsr_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodigoTtsr_csf)
            Else
                Me.CodigoTtsr_csf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column following the same rules as the other percentage-style doubles. "" or Nothing
    ''' clears it, and any other text goes through SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_PorcBaseCalculoINSSAdicional_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcBaseCalculoINSSAdicional_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcBaseCalculoINSSAdicional_csf, ColumnNames.PorcBaseCalculoINSSAdicional_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.PorcBaseCalculoINSSAdicional_csf)
            Else
                Me.PorcBaseCalculoINSSAdicional_csf = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column; same read path (null check, GetField, GetDoubleAsString) and same write path
    ''' as s_PorcBaseCalculoINSSAdicional_csf.
    ''' </summary>
    Public Overridable Property s_PorcINSSAdicional_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcINSSAdicional_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcINSSAdicional_csf, ColumnNames.PorcINSSAdicional_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.PorcINSSAdicional_csf)
            Else
                Me.PorcINSSAdicional_csf = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column, mapped in the same way as s_DeduzirNfISS_csf.
    ''' </summary>
    Public Overridable Property s_DeduzirNfINSSAdicional_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.DeduzirNfINSSAdicional_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.DeduzirNfINSSAdicional_csf, ColumnNames.DeduzirNfINSSAdicional_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DeduzirNfINSSAdicional_csf)
            Else
                Me.DeduzirNfINSSAdicional_csf = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column, mapped in the same way as s_UsoPara_csf. Non-empty text must convert through
    ''' SetByteAsString.
    ''' </summary>
    Public Overridable Property s_TipoINSSAdicional_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoINSSAdicional_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoINSSAdicional_csf, ColumnNames.TipoINSSAdicional_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.TipoINSSAdicional_csf)
            Else
                Me.TipoINSSAdicional_csf = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column. An empty string written here is stored as NULL, not as an empty string.
    ''' </summary>
    Public Overridable Property s_CodigoCsrf_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.CodigoCsrf_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoCsrf_csf, ColumnNames.CodigoCsrf_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodigoCsrf_csf)
            Else
                Me.CodigoCsrf_csf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' First of a run of text columns (ISS, IRRF, PIS, COFINS, CSLL, INSS) that share the same
    ''' NULL-as-empty mapping.
    ''' </summary>
    Public Overridable Property s_CapISS_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.CapISS_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CapISS_csf, ColumnNames.CapISS_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CapISS_csf)
            Else
                Me.CapISS_csf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column; NULL and String.Empty collapse together in the same way as s_CapISS_csf.
    ''' </summary>
    Public Overridable Property s_CapIRRF_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.CapIRRF_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CapIRRF_csf, ColumnNames.CapIRRF_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CapIRRF_csf)
            Else
                Me.CapIRRF_csf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapPIS_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.CapPIS_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CapPIS_csf, ColumnNames.CapPIS_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CapPIS_csf)
            Else
                Me.CapPIS_csf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapCOFINS_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.CapCOFINS_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CapCOFINS_csf, ColumnNames.CapCOFINS_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CapCOFINS_csf)
            Else
                Me.CapCOFINS_csf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapCSLL_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.CapCSLL_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CapCSLL_csf, ColumnNames.CapCSLL_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CapCSLL_csf)
            Else
                Me.CapCSLL_csf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Last text column of the Cap group. Writing "" clears it to NULL rather than storing an empty
    ''' string.
    ''' </summary>
    Public Overridable Property s_CapINSS_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.CapINSS_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CapINSS_csf, ColumnNames.CapINSS_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CapINSS_csf)
            Else
                Me.CapINSS_csf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column. Nothing or "" written here becomes NULL, and NULL reads back as String.Empty.
    ''' </summary>
    Public Overridable Property s_CodigoTnrr_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.CodigoTnrr_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoTnrr_csf, ColumnNames.CodigoTnrr_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodigoTnrr_csf)
            Else
                Me.CodigoTnrr_csf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column with the same empty-means-NULL rule as the other string-backed properties.
    ''' </summary>
    Public Overridable Property s_CodigoNbs_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.CodigoNbs_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoNbs_csf, ColumnNames.CodigoNbs_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodigoNbs_csf)
            Else
                Me.CodigoNbs_csf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column. Non-empty text is converted by SetIntegerAsString before it reaches the
    ''' typed NumSTCBSIBS_csf property.
    ''' </summary>
    Public Overridable Property s_NumSTCBSIBS_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.NumSTCBSIBS_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSTCBSIBS_csf, ColumnNames.NumSTCBSIBS_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumSTCBSIBS_csf)
            Else
                Me.NumSTCBSIBS_csf = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column, mapped in the same way as s_NumSTCBSIBS_csf.
    ''' </summary>
    Public Overridable Property s_NumClassTrib_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.NumClassTrib_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumClassTrib_csf, ColumnNames.NumClassTrib_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumClassTrib_csf)
            Else
                Me.NumClassTrib_csf = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer columns for CBS and the two IBS variants follow. Each one reads NULL as String.Empty
    ''' and writes "" as NULL.
    ''' </summary>
    Public Overridable Property s_NumCimpCBS_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCimpCBS_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCimpCBS_csf, ColumnNames.NumCimpCBS_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumCimpCBS_csf)
            Else
                Me.NumCimpCBS_csf = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCimpIBSUF_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCimpIBSUF_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCimpIBSUF_csf, ColumnNames.NumCimpIBSUF_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumCimpIBSUF_csf)
            Else
                Me.NumCimpIBSUF_csf = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCimpIBSMun_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCimpIBSMun_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCimpIBSMun_csf, ColumnNames.NumCimpIBSMun_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumCimpIBSMun_csf)
            Else
                Me.NumCimpIBSMun_csf = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text columns for CBS and the two IBS variants, sharing the same NULL and empty-string
    ''' collapse as the other Cap columns.
    ''' </summary>
    Public Overridable Property s_CapCBS_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.CapCBS_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CapCBS_csf, ColumnNames.CapCBS_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CapCBS_csf)
            Else
                Me.CapCBS_csf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapIBSUF_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.CapIBSUF_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CapIBSUF_csf, ColumnNames.CapIBSUF_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CapIBSUF_csf)
            Else
                Me.CapIBSUF_csf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapIBSMun_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.CapIBSMun_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CapIBSMun_csf, ColumnNames.CapIBSMun_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CapIBSMun_csf)
            Else
                Me.CapIBSMun_csf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column. Its text is produced and parsed by GetDoubleAsString and SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_PorcentReducaoCBS_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcentReducaoCBS_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcentReducaoCBS_csf, ColumnNames.PorcentReducaoCBS_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.PorcentReducaoCBS_csf)
            Else
                Me.PorcentReducaoCBS_csf = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column, mapped in the same way as s_PorcentReducaoCBS_csf.
    ''' </summary>
    Public Overridable Property s_PorcentReducaoIBS_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcentReducaoIBS_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcentReducaoIBS_csf, ColumnNames.PorcentReducaoIBS_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.PorcentReducaoIBS_csf)
            Else
                Me.PorcentReducaoIBS_csf = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column. Storing "" through this property stores NULL.
    ''' </summary>
    Public Overridable Property s_CodigoTctn_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.CodigoTctn_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoTctn_csf, ColumnNames.CodigoTctn_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodigoTctn_csf)
            Else
                Me.CodigoTctn_csf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column; NULL reads as String.Empty and "" writes NULL.
    ''' </summary>
    Public Overridable Property s_NumSTCBSIBSReg_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.NumSTCBSIBSReg_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSTCBSIBSReg_csf, ColumnNames.NumSTCBSIBSReg_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumSTCBSIBSReg_csf)
            Else
                Me.NumSTCBSIBSReg_csf = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column, mapped in the same way as s_NumSTCBSIBSReg_csf.
    ''' </summary>
    Public Overridable Property s_NumClassTribReg_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.NumClassTribReg_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumClassTribReg_csf, ColumnNames.NumClassTribReg_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumClassTribReg_csf)
            Else
                Me.NumClassTribReg_csf = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column with the shared empty-means-NULL mapping.
    ''' </summary>
    Public Overridable Property s_CodigoTiop_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.CodigoTiop_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoTiop_csf, ColumnNames.CodigoTiop_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodigoTiop_csf)
            Else
                Me.CodigoTiop_csf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column, mapped in the same way as s_UsoPara_csf and s_TipoINSSAdicional_csf.
    ''' </summary>
    Public Overridable Property s_TipoOperacao_csf As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoOperacao_csf) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoOperacao_csf, ColumnNames.TipoOperacao_csf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.TipoOperacao_csf)
            Else
                Me.TipoOperacao_csf = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Created on first access and cached, so each later call returns the same WhereClause bound to
    ''' this entity. Conditions set on it stay in place between accesses.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Cached in the same lazy way as Where. Every access after the first returns the same
    ''' AggregateClause instance for this entity.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds a parameterized INSERT whose column list and placeholders come from the parameters
    ''' CreateParameters appends. The key is returned through an output parameter rather than
    ''' inserted.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command

        Dim colunas As New Text.StringBuilder
        Dim parametros As New Text.StringBuilder

        ' The SQL is plain text with positional ? placeholders, so parameters bind by their order
        ' in the collection, not by name.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' CreateParameters must run before the loop, because the column list is derived entirely
        ' from the parameters it appends.
        Me.CreateParameters(cmd)

        ' Each pass adds one bracketed column and one placeholder, keeping the two lists the same
        ' length and in parameter order.
        For Each param As UAUADODB.Parameter In cmd.Parameters
            ' Num_csf is left out of the column list because its value comes back from
            ' SCOPE_IDENTITY() instead of being supplied.
            If Not param.Name = _CodigoServicoFiscal.Parameters.Num_csf.Name Then
                colunas.Append("[")
                ' The column name is the parameter name with "@" removed, so parameter names must
                ' match column names apart from that prefix.
                colunas.Append(param.Name.Replace("@", ""))
                colunas.Append("],")
                ' Each ? placeholder matches the column appended just before it.
                parametros.Append("?,")
            End If
        Next

        Dim _paramPk As New UAUADODB.Parameter
        ' Marking Num_csf as output lets the command return the generated key in that parameter
        ' once it has run.
        cmd.Parameters.Item(_CodigoServicoFiscal.Parameters.Num_csf.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
        ' The trailing comma of each list is dropped with ToString(0, Length - 1). For example,
        ' parameters @Num_csf, @A, @B give "[A],[B]" and "?,?". If no non-key parameter exists,
        ' Length - 1 is -1 and ToString throws. The last ? receives SCOPE_IDENTITY(), the identity
        ' this INSERT generated in the current scope.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, colunas.ToString(0, colunas.Length - 1), parametros.ToString(0, parametros.Length - 1), "?"})

        Return cmd

    End Function


    ''' <summary>
    ''' Update uses the same full parameter set as insert, but the SQL text is left to GetSQLUpdate.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        ' GetSQLUpdate builds its statement from the parameters already on cmd, so
        ' CreateParameters has to come first.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Builds a DELETE keyed only on Num_csf. No other column parameters are created, unlike insert
    ''' and update.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sql As StringBuilder = New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.Command

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the Num_csf parameter is appended, which is the single value the primary-key
        ' condition needs.
        cmd.Parameters.Append(_CodigoServicoFiscal.Parameters.Num_csf)

        ' CriaDeclaracaoParametros produces the opening text of the command from the parameters
        ' already appended, which is why Num_csf is added first. The DELETE statement is then
        ' concatenated after it.
        cmd.CommandText = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' QuerySource supplies the table, and GetWherePrimaryKey supplies the condition, so only
        ' the row matching the key is deleted.
        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd

    End Function

End Class
