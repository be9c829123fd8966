' Supplies the abstract entity _Terreno with the names of 39 columns in three parallel forms, tied
' together only by identical spelling. TerrenoColumnNames returns each name from an instance
' property, ColumnNames holds the same names as constants reached through the type, and the
' private MyFields keeps one UAUADODB.Field reference per name for code inside _Terreno. The two
' public lists are reachable from outside as _Terreno.TerrenoColumnNames and _Terreno.ColumnNames.
' MyFields can be used only by members of _Terreno itself, not by derived classes. No call order
' is imposed here, and every MyFields holder stays Nothing until something assigns it.
Partial Public MustInherit Class _Terreno
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Public TerrenoColumnNames Class"

        Partial Public Class TerrenoColumnNames

            ''' <summary>
            ''' Each property returns a literal equal to its own name and to the matching
            ''' ColumnNames constant. There are 39 properties and 39 constants, one for one. A
            ''' caller needs an instance of TerrenoColumnNames to read them, whereas the constants
            ''' in ColumnNames are reached through the type.
            ''' </summary>
            Public ReadOnly Property Codigo_Terr As String
                Get
                    ' The string is written out here, not taken from ColumnNames.Codigo_Terr, so
                    ' renaming the column means editing both literals. A mismatch shows up only
                    ' when a caller uses the name against the data.
                    Return "Codigo_Terr"
                End Get
            End Property

            ''' <summary>
            ''' Like every property in this class, the getter has no backing field and no side
            ''' effect. .NET interns string literals, so each read hands back the same string
            ''' instance.
            ''' </summary>
            Public ReadOnly Property Descricao_Terr As String
                Get
                    ' The value is 14 characters: nine for Descricao and five for the _Terr
                    ' suffix. An exact comparison against another column name has to match all 14.
                    Return "Descricao_Terr"
                End Get
            End Property

            ''' <summary>
            ''' All 39 names end in _Terr, so a bare stem such as NumBrr equals none of these
            ''' properties or constants.
            ''' </summary>
            Public ReadOnly Property NumBrr_Terr As String
                Get
                    Return "NumBrr_Terr"
                End Get
            End Property

            ''' <summary>
            ''' These are instance members, so a caller writes New
            ''' _Terreno.TerrenoColumnNames().NumLogr_Terr. The class declares no constructor, so
            ''' Visual Basic supplies a public parameterless one.
            ''' </summary>
            Public ReadOnly Property NumLogr_Terr As String
                Get
                    Return "NumLogr_Terr"
                End Get
            End Property

            ''' <summary>
            ''' An instance carries no state. One reused instance and many fresh ones return
            ''' identical strings, and creating one per read costs only an allocation.
            ''' </summary>
            Public ReadOnly Property NumEnd_Terr As String
                Get
                    Return "NumEnd_Terr"
                End Get
            End Property

            ''' <summary>
            ''' Visual Basic compares identifiers without regard to case, so a second property
            ''' spelled REFEREND_Terr would fail to compile here. The returned strings themselves
            ''' keep their exact casing.
            ''' </summary>
            Public ReadOnly Property ReferEnd_Terr As String
                Get
                    Return "ReferEnd_Terr"
                End Get
            End Property

            Public ReadOnly Property Zona_Terr As String
                Get
                    Return "Zona_Terr"
                End Get
            End Property

            ''' <summary>
            ''' The only link between this name and the MyFields holder called CoefZona_Terr is the
            ''' shared spelling. Nothing in the code maps one to the other.
            ''' </summary>
            Public ReadOnly Property CoefZona_Terr As String
                Get
                    Return "CoefZona_Terr"
                End Get
            End Property

            ''' <summary>
            ''' A prefix test such as StartsWith("Area") matches five of these names: Area_Terr,
            ''' AreaUtil_Terr, AreaAPP_Terr, AreaSaldo_Terr and AreaLote_Terr. Only an exact
            ''' comparison singles out this one.
            ''' </summary>
            Public ReadOnly Property Area_Terr As String
                Get
                    Return "Area_Terr"
                End Get
            End Property

            Public ReadOnly Property Anexos_Terr As String
                Get
                    Return "Anexos_Terr"
                End Get
            End Property

            ''' <summary>
            ''' UsrCad_Terr, DataCad_Terr, UsrAlt_Terr and DataAlt_Terr are four separate members
            ''' with nothing grouping them, so code that treats them together has to name all four.
            ''' </summary>
            Public ReadOnly Property UsrCad_Terr As String
                Get
                    Return "UsrCad_Terr"
                End Get
            End Property

            Public ReadOnly Property DataCad_Terr As String
                Get
                    Return "DataCad_Terr"
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Terr As String
                Get
                    Return "UsrAlt_Terr"
                End Get
            End Property

            Public ReadOnly Property DataAlt_Terr As String
                Get
                    Return "DataAlt_Terr"
                End Get
            End Property

            Public ReadOnly Property Observacao_Terr As String
                Get
                    Return "Observacao_Terr"
                End Get
            End Property

            Public ReadOnly Property AreaUtil_Terr As String
                Get
                    Return "AreaUtil_Terr"
                End Get
            End Property

            Public ReadOnly Property CodCateg_Terr As String
                Get
                    Return "CodCateg_Terr"
                End Get
            End Property

            Public ReadOnly Property UnidArea_Terr As String
                Get
                    Return "UnidArea_Terr"
                End Get
            End Property

            Public ReadOnly Property UnidLote_Terr As String
                Get
                    Return "UnidLote_Terr"
                End Get
            End Property

            ''' <summary>
            ''' If only the literal is edited, for instance to AreaApp_Terr, call sites that use the
            ''' property compile unchanged, because the identifier still matches regardless of case.
            ''' The drift then appears only in the returned string.
            ''' </summary>
            Public ReadOnly Property AreaAPP_Terr As String
                Get
                    Return "AreaAPP_Terr"
                End Get
            End Property

            Public ReadOnly Property AreaSaldo_Terr As String
                Get
                    Return "AreaSaldo_Terr"
                End Get
            End Property

            Public ReadOnly Property AreaLote_Terr As String
                Get
                    Return "AreaLote_Terr"
                End Get
            End Property

            Public ReadOnly Property ValorLote_Terr As String
                Get
                    Return "ValorLote_Terr"
                End Get
            End Property

            ''' <summary>
            ''' InfraEstrutura_Terr and CodPesCorretor_Terr are the longest names at 19 characters
            ''' each. Any fixed-width space reserved for these names needs at least 19 characters.
            ''' </summary>
            Public ReadOnly Property InfraEstrutura_Terr As String
                Get
                    Return "InfraEstrutura_Terr"
                End Get
            End Property

            Public ReadOnly Property QtdeHabitante_Terr As String
                Get
                    Return "QtdeHabitante_Terr"
                End Get
            End Property

            Public ReadOnly Property RendaPerCapta_Terr As String
                Get
                    Return "RendaPerCapta_Terr"
                End Get
            End Property

            Public ReadOnly Property TipoArea_Terr As String
                Get
                    Return "TipoArea_Terr"
                End Get
            End Property

            Public ReadOnly Property OrigemCad_Terr As String
                Get
                    Return "OrigemCad_Terr"
                End Get
            End Property

            ''' <summary>
            ''' The upper-case VGV belongs to the literal exactly as written. Ordinal comparison
            ''' treats ValorVgv_Terr as a different name.
            ''' </summary>
            Public ReadOnly Property ValorVGV_Terr As String
                Get
                    Return "ValorVGV_Terr"
                End Get
            End Property

            Public ReadOnly Property CodPesCorretor_Terr As String
                Get
                    Return "CodPesCorretor_Terr"
                End Get
            End Property

            Public ReadOnly Property QtdeLote_Terr As String
                Get
                    Return "QtdeLote_Terr"
                End Get
            End Property

            Public ReadOnly Property StatusArea_Terr As String
                Get
                    Return "StatusArea_Terr"
                End Get
            End Property

            ''' <summary>
            ''' Keep this literal character for character identical to ColumnNames.Numvtwf_Terr,
            ''' including case. An ordinal String comparison treats a casing difference as a
            ''' different name.
            ''' </summary>
            Public ReadOnly Property Numvtwf_Terr As String
                Get
                    Return "Numvtwf_Terr"
                End Get
            End Property

            ''' <summary>
            ''' CodOrigem_Terr and OrigemCad_Terr use the same words in a different order and are
            ''' distinct names. Exact spelling is all that keeps them apart in both lists.
            ''' </summary>
            Public ReadOnly Property CodOrigem_Terr As String
                Get
                    Return "CodOrigem_Terr"
                End Get
            End Property

            Public ReadOnly Property Ender_Terr As String
                Get
                    Return "Ender_Terr"
                End Get
            End Property

            Public ReadOnly Property Setor_Terr As String
                Get
                    Return "Setor_Terr"
                End Get
            End Property

            Public ReadOnly Property Cidade_Terr As String
                Get
                    Return "Cidade_Terr"
                End Get
            End Property

            ''' <summary>
            ''' Uf_Terr is the shortest name at 7 characters, one fewer than Cep_Terr.
            ''' </summary>
            Public ReadOnly Property Uf_Terr As String
                Get
                    Return "Uf_Terr"
                End Get
            End Property

            Public ReadOnly Property Cep_Terr As String
                Get
                    ' Cep_Terr closes this list. A new column's property goes before End Class, at
                    ' the same position its constant and holder take in the other two lists.
                    Return "Cep_Terr"
                End Get
            End Property

        End Class

#End Region

#Region "Public ColumnNames Class"

        ''' <summary>
        ''' Marking ColumnNames with ComVisible(False) keeps it, and the constants in it, out of the
        ''' COM type library. The same 39 names are repeated as read-only properties in
        ''' TerrenoColumnNames, so any change to a name has to be made in both classes.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class ColumnNames

            ''' <summary>
            ''' Const values are compiled into every caller that uses them. If one of these strings
            ''' changes, other assemblies keep the old name until they are rebuilt. Each value is
            ''' spelled exactly like its identifier, and that spelling must match the literal
            ''' returned by the property of the same name in TerrenoColumnNames.
            ''' </summary>
            Public Const Codigo_Terr As String = "Codigo_Terr"
            ''' <summary>
            ''' Being constants, these need no instance. A name such as ColumnNames.Descricao_Terr
            ''' can therefore appear in an attribute argument or another Const initializer, where a
            ''' TerrenoColumnNames property cannot.
            ''' </summary>
            Public Const Descricao_Terr As String = "Descricao_Terr"
            Public Const NumBrr_Terr As String = "NumBrr_Terr"
            Public Const NumLogr_Terr As String = "NumLogr_Terr"
            Public Const NumEnd_Terr As String = "NumEnd_Terr"
            Public Const ReferEnd_Terr As String = "ReferEnd_Terr"
            ''' <summary>
            ''' Concatenating constants is folded at compile time. For example,
            ''' ColumnNames.Zona_Terr &amp; "," &amp; ColumnNames.CoefZona_Terr is itself the
            ''' constant "Zona_Terr,CoefZona_Terr".
            ''' </summary>
            Public Const Zona_Terr As String = "Zona_Terr"
            Public Const CoefZona_Terr As String = "CoefZona_Terr"
            Public Const Area_Terr As String = "Area_Terr"
            Public Const Anexos_Terr As String = "Anexos_Terr"
            Public Const UsrCad_Terr As String = "UsrCad_Terr"
            ''' <summary>
            ''' The declaration order here matches TerrenoColumnNames and MyFields, but constants
            ''' carry no position. Reordering them changes no value.
            ''' </summary>
            Public Const DataCad_Terr As String = "DataCad_Terr"
            Public Const UsrAlt_Terr As String = "UsrAlt_Terr"
            Public Const DataAlt_Terr As String = "DataAlt_Terr"
            Public Const Observacao_Terr As String = "Observacao_Terr"
            Public Const AreaUtil_Terr As String = "AreaUtil_Terr"
            Public Const CodCateg_Terr As String = "CodCateg_Terr"
            Public Const UnidArea_Terr As String = "UnidArea_Terr"
            Public Const UnidLote_Terr As String = "UnidLote_Terr"
            ''' <summary>
            ''' The value must keep the upper-case APP exactly as in the
            ''' TerrenoColumnNames.AreaAPP_Terr literal. Otherwise the two forms of the name stop
            ''' matching.
            ''' </summary>
            Public Const AreaAPP_Terr As String = "AreaAPP_Terr"
            Public Const AreaSaldo_Terr As String = "AreaSaldo_Terr"
            Public Const AreaLote_Terr As String = "AreaLote_Terr"
            Public Const ValorLote_Terr As String = "ValorLote_Terr"
            Public Const InfraEstrutura_Terr As String = "InfraEstrutura_Terr"
            Public Const QtdeHabitante_Terr As String = "QtdeHabitante_Terr"
            Public Const RendaPerCapta_Terr As String = "RendaPerCapta_Terr"
            Public Const TipoArea_Terr As String = "TipoArea_Terr"
            ''' <summary>
            ''' ColumnNames.OrigemCad_Terr and TerrenoColumnNames.OrigemCad_Terr are separate
            ''' declarations. Editing one leaves the other with the old spelling.
            ''' </summary>
            Public Const OrigemCad_Terr As String = "OrigemCad_Terr"
            Public Const ValorVGV_Terr As String = "ValorVGV_Terr"
            Public Const CodPesCorretor_Terr As String = "CodPesCorretor_Terr"
            Public Const QtdeLote_Terr As String = "QtdeLote_Terr"
            Public Const StatusArea_Terr As String = "StatusArea_Terr"
            ''' <summary>
            ''' Visual Basic would reject a second constant here whose name differs only in case,
            ''' such as NUMVTWF_Terr. The same holds for every identifier in this class.
            ''' </summary>
            Public Const Numvtwf_Terr As String = "Numvtwf_Terr"
            Public Const CodOrigem_Terr As String = "CodOrigem_Terr"
            Public Const Ender_Terr As String = "Ender_Terr"
            Public Const Setor_Terr As String = "Setor_Terr"
            Public Const Cidade_Terr As String = "Cidade_Terr"
            ''' <summary>
            ''' With constants, a comparison like name = ColumnNames.Uf_Terr is checked against the
            ''' literal built into the calling assembly. Changing this value has no effect there
            ''' until that assembly is rebuilt.
            ''' </summary>
            Public Const Uf_Terr As String = "Uf_Terr"
            ''' <summary>
            ''' To add a column, add an entry in three places: a property in TerrenoColumnNames, a
            ''' constant here, and a backing field with its property in MyFields. Nothing in this
            ''' file checks that the three lists agree, so a missing or misspelled entry compiles
            ''' without error.
            ''' </summary>
            Public Const Cep_Terr As String = "Cep_Terr"

        End Class

#End Region

#Region "Private MyFields Class"

    ''' <summary>
    ''' MyFields is private to _Terreno, so only members of _Terreno can read or replace these
    ''' holders. Each holder is a reference to a UAUADODB.Field object, not a copy of a column
    ''' value.
    ''' </summary>
    Private Class MyFields

      ''' <summary>
      ''' Every backing field starts as Nothing. A holder read before its setter has run returns
      ''' Nothing, so a caller that reads its members without checking fails with a
      ''' NullReferenceException.
      ''' </summary>
      Private _Codigo_Terr As UAUADODB.Field
      ''' <summary>
      ''' These are instance fields, so each MyFields object owns its own 39 slots. Assigning a
      ''' holder in one object leaves the same holder in another object untouched.
      ''' </summary>
      Private _Descricao_Terr As UAUADODB.Field
      Private _NumBrr_Terr As UAUADODB.Field
      Private _NumLogr_Terr As UAUADODB.Field
      Private _NumEnd_Terr As UAUADODB.Field
      Private _ReferEnd_Terr As UAUADODB.Field
      Private _Zona_Terr As UAUADODB.Field
      Private _CoefZona_Terr As UAUADODB.Field
      Private _Area_Terr As UAUADODB.Field
      Private _Anexos_Terr As UAUADODB.Field
      Private _UsrCad_Terr As UAUADODB.Field
      Private _DataCad_Terr As UAUADODB.Field
      Private _UsrAlt_Terr As UAUADODB.Field
      Private _DataAlt_Terr As UAUADODB.Field
      ''' <summary>
      ''' Each field is typed as UAUADODB.Field, so the compiler accepts only that type or Nothing
      ''' here. A plain column value such as a String or a number cannot be stored in a holder.
      ''' </summary>
      Private _Observacao_Terr As UAUADODB.Field
      Private _AreaUtil_Terr As UAUADODB.Field
      Private _CodCateg_Terr As UAUADODB.Field
      Private _UnidArea_Terr As UAUADODB.Field
      Private _UnidLote_Terr As UAUADODB.Field
      Private _AreaAPP_Terr As UAUADODB.Field
      Private _AreaSaldo_Terr As UAUADODB.Field
      Private _AreaLote_Terr As UAUADODB.Field
      Private _ValorLote_Terr As UAUADODB.Field
      Private _InfraEstrutura_Terr As UAUADODB.Field
      Private _QtdeHabitante_Terr As UAUADODB.Field
      Private _RendaPerCapta_Terr As UAUADODB.Field
      ''' <summary>
      ''' The field names are the column names with a leading underscore. That keeps them distinct
      ''' from the public properties below, which Visual Basic would otherwise treat as duplicates.
      ''' </summary>
      Private _TipoArea_Terr As UAUADODB.Field
      Private _OrigemCad_Terr As UAUADODB.Field
      Private _ValorVGV_Terr As UAUADODB.Field
      Private _CodPesCorretor_Terr As UAUADODB.Field
      Private _QtdeLote_Terr As UAUADODB.Field
      Private _StatusArea_Terr As UAUADODB.Field
      Private _Numvtwf_Terr As UAUADODB.Field
      Private _CodOrigem_Terr As UAUADODB.Field
      Private _Ender_Terr As UAUADODB.Field
      Private _Setor_Terr As UAUADODB.Field
      Private _Cidade_Terr As UAUADODB.Field
      Private _Uf_Terr As UAUADODB.Field
      ''' <summary>
      ''' Being Private, these fields are reached only through the properties below. The properties
      ''' add no logic, so each field and its property act as a single storage slot.
      ''' </summary>
      Private _Cep_Terr As UAUADODB.Field

      ''' <summary>
      ''' Every property in MyFields follows this pattern. The getter returns the stored reference
      ''' and the setter stores whatever it is given, including Nothing, with no checks. Assigning a
      ''' new Field replaces the old reference for every later read through this holder.
      ''' </summary>
      Public Property Codigo_Terr As UAUADODB.Field
          Get
              ' The getter returns the stored reference itself, so the caller and this holder
              ' share one and the same object.
              Return Me._Codigo_Terr
          End Get
          Set(value As UAUADODB.Field)
              ' There is no guard against assigning the same Field to two holders. If that
              ' happens, both names read through one object.
              Me._Codigo_Terr = value
          End Set
      End Property
      
      Public Property Descricao_Terr As UAUADODB.Field
          Get
              Return Me._Descricao_Terr
          End Get
          Set(value As UAUADODB.Field)
              ' The setter does not compare the Field it receives with the column named
              ' Descricao_Terr. Which Field sits under this name is decided entirely by the code
              ' that assigns it.
              Me._Descricao_Terr = value
          End Set
      End Property
      
      Public Property NumBrr_Terr As UAUADODB.Field
          Get
              Return Me._NumBrr_Terr
          End Get
          Set(value As UAUADODB.Field)
              Me._NumBrr_Terr = value
          End Set
      End Property
      
      Public Property NumLogr_Terr As UAUADODB.Field
          Get
              Return Me._NumLogr_Terr
          End Get
          Set(value As UAUADODB.Field)
              ' A read never creates a Field. The holder returns exactly what was last assigned,
              ' or Nothing if nothing was.
              Me._NumLogr_Terr = value
          End Set
      End Property
      
      Public Property NumEnd_Terr As UAUADODB.Field
          Get
              Return Me._NumEnd_Terr
          End Get
          Set(value As UAUADODB.Field)
              Me._NumEnd_Terr = value
          End Set
      End Property
      
      Public Property ReferEnd_Terr As UAUADODB.Field
          Get
              Return Me._ReferEnd_Terr
          End Get
          Set(value As UAUADODB.Field)
              Me._ReferEnd_Terr = value
          End Set
      End Property
      
      Public Property Zona_Terr As UAUADODB.Field
          Get
              Return Me._Zona_Terr
          End Get
          Set(value As UAUADODB.Field)
              ' Each assignment overwrites the previous reference without disposing of or
              ' otherwise touching the old Field.
              Me._Zona_Terr = value
          End Set
      End Property
      
      Public Property CoefZona_Terr As UAUADODB.Field
          Get
              Return Me._CoefZona_Terr
          End Get
          Set(value As UAUADODB.Field)
              Me._CoefZona_Terr = value
          End Set
      End Property
      
      Public Property Area_Terr As UAUADODB.Field
          Get
              Return Me._Area_Terr
          End Get
          Set(value As UAUADODB.Field)
              ' Holders are independent. Assigning Area_Terr leaves AreaUtil_Terr, AreaLote_Terr
              ' and every other slot as they were.
              Me._Area_Terr = value
          End Set
      End Property
      
      Public Property Anexos_Terr As UAUADODB.Field
          Get
              Return Me._Anexos_Terr
          End Get
          Set(value As UAUADODB.Field)
              Me._Anexos_Terr = value
          End Set
      End Property
      
      Public Property UsrCad_Terr As UAUADODB.Field
          Get
              Return Me._UsrCad_Terr
          End Get
          Set(value As UAUADODB.Field)
              ' Reading UsrCad_Terr twice with no assignment in between returns the same reference
              ' both times, because nothing else in MyFields writes this field.
              Me._UsrCad_Terr = value
          End Set
      End Property
      
      Public Property DataCad_Terr As UAUADODB.Field
          Get
              Return Me._DataCad_Terr
          End Get
          Set(value As UAUADODB.Field)
              Me._DataCad_Terr = value
          End Set
      End Property
      
      Public Property UsrAlt_Terr As UAUADODB.Field
          Get
              Return Me._UsrAlt_Terr
          End Get
          Set(value As UAUADODB.Field)
              Me._UsrAlt_Terr = value
          End Set
      End Property
      
      Public Property DataAlt_Terr As UAUADODB.Field
          Get
              Return Me._DataAlt_Terr
          End Get
          Set(value As UAUADODB.Field)
              ' Each pair of accessors touches only its own backing field. DataAlt_Terr is read
              ' and written only through this property.
              Me._DataAlt_Terr = value
          End Set
      End Property
      
      Public Property Observacao_Terr As UAUADODB.Field
          Get
              Return Me._Observacao_Terr
          End Get
          Set(value As UAUADODB.Field)
              Me._Observacao_Terr = value
          End Set
      End Property
      
      Public Property AreaUtil_Terr As UAUADODB.Field
          Get
              Return Me._AreaUtil_Terr
          End Get
          Set(value As UAUADODB.Field)
              ' There is no locking around the assignment. Two threads setting the same holder
              ' leave whichever reference was written last.
              Me._AreaUtil_Terr = value
          End Set
      End Property
      
      Public Property CodCateg_Terr As UAUADODB.Field
          Get
              Return Me._CodCateg_Terr
          End Get
          Set(value As UAUADODB.Field)
              Me._CodCateg_Terr = value
          End Set
      End Property
      
      Public Property UnidArea_Terr As UAUADODB.Field
          Get
              Return Me._UnidArea_Terr
          End Get
          Set(value As UAUADODB.Field)
              Me._UnidArea_Terr = value
          End Set
      End Property
      
      Public Property UnidLote_Terr As UAUADODB.Field
          Get
              Return Me._UnidLote_Terr
          End Get
          Set(value As UAUADODB.Field)
              Me._UnidLote_Terr = value
          End Set
      End Property
      
      Public Property AreaAPP_Terr As UAUADODB.Field
          Get
              Return Me._AreaAPP_Terr
          End Get
          Set(value As UAUADODB.Field)
              ' The holder does not know its own column name. Only the property name ties this
              ' slot to AreaAPP_Terr in the two public lists.
              Me._AreaAPP_Terr = value
          End Set
      End Property
      
      Public Property AreaSaldo_Terr As UAUADODB.Field
          Get
              Return Me._AreaSaldo_Terr
          End Get
          Set(value As UAUADODB.Field)
              Me._AreaSaldo_Terr = value
          End Set
      End Property
      
      Public Property AreaLote_Terr As UAUADODB.Field
          Get
              Return Me._AreaLote_Terr
          End Get
          Set(value As UAUADODB.Field)
              Me._AreaLote_Terr = value
          End Set
      End Property
      
      Public Property ValorLote_Terr As UAUADODB.Field
          Get
              Return Me._ValorLote_Terr
          End Get
          Set(value As UAUADODB.Field)
              ' The holder does not inspect what the Field contains. A Field with no data is
              ' stored and returned like any other reference.
              Me._ValorLote_Terr = value
          End Set
      End Property
      
      Public Property InfraEstrutura_Terr As UAUADODB.Field
          Get
              Return Me._InfraEstrutura_Terr
          End Get
          Set(value As UAUADODB.Field)
              Me._InfraEstrutura_Terr = value
          End Set
      End Property
      
      Public Property QtdeHabitante_Terr As UAUADODB.Field
          Get
              Return Me._QtdeHabitante_Terr
          End Get
          Set(value As UAUADODB.Field)
              Me._QtdeHabitante_Terr = value
          End Set
      End Property
      
      Public Property RendaPerCapta_Terr As UAUADODB.Field
          Get
              Return Me._RendaPerCapta_Terr
          End Get
          Set(value As UAUADODB.Field)
              Me._RendaPerCapta_Terr = value
          End Set
      End Property
      
      Public Property TipoArea_Terr As UAUADODB.Field
          Get
              Return Me._TipoArea_Terr
          End Get
          Set(value As UAUADODB.Field)
              ' TipoArea_Terr follows the same get-and-set pattern as every other holder, so
              ' anything said about one holder's behaviour applies to all 39.
              Me._TipoArea_Terr = value
          End Set
      End Property
      
      Public Property OrigemCad_Terr As UAUADODB.Field
          Get
              Return Me._OrigemCad_Terr
          End Get
          Set(value As UAUADODB.Field)
              Me._OrigemCad_Terr = value
          End Set
      End Property
      
      Public Property ValorVGV_Terr As UAUADODB.Field
          Get
              Return Me._ValorVGV_Terr
          End Get
          Set(value As UAUADODB.Field)
              Me._ValorVGV_Terr = value
          End Set
      End Property
      
      Public Property CodPesCorretor_Terr As UAUADODB.Field
          Get
              Return Me._CodPesCorretor_Terr
          End Get
          Set(value As UAUADODB.Field)
              Me._CodPesCorretor_Terr = value
          End Set
      End Property
      
      Public Property QtdeLote_Terr As UAUADODB.Field
          Get
              Return Me._QtdeLote_Terr
          End Get
          Set(value As UAUADODB.Field)
              ' QtdeLote_Terr and UnidLote_Terr are separate slots even though both names mention
              ' Lote. Assigning one never fills the other.
              Me._QtdeLote_Terr = value
          End Set
      End Property
      
      Public Property StatusArea_Terr As UAUADODB.Field
          Get
              Return Me._StatusArea_Terr
          End Get
          Set(value As UAUADODB.Field)
              Me._StatusArea_Terr = value
          End Set
      End Property
      
      Public Property Numvtwf_Terr As UAUADODB.Field
          Get
              Return Me._Numvtwf_Terr
          End Get
          Set(value As UAUADODB.Field)
              ' The casing rule noted for the Numvtwf_Terr name concerns the two string literals.
              ' This holder is bound by identifier, so its case does not matter to callers.
              Me._Numvtwf_Terr = value
          End Set
      End Property
      
      Public Property CodOrigem_Terr As UAUADODB.Field
          Get
              Return Me._CodOrigem_Terr
          End Get
          Set(value As UAUADODB.Field)
              Me._CodOrigem_Terr = value
          End Set
      End Property
      
      Public Property Ender_Terr As UAUADODB.Field
          Get
              Return Me._Ender_Terr
          End Get
          Set(value As UAUADODB.Field)
              ' Ender_Terr and the other address-related holders in the last group hold their
              ' references independently. None is filled from another.
              Me._Ender_Terr = value
          End Set
      End Property
      
      Public Property Setor_Terr As UAUADODB.Field
          Get
              Return Me._Setor_Terr
          End Get
          Set(value As UAUADODB.Field)
              Me._Setor_Terr = value
          End Set
      End Property
      
      Public Property Cidade_Terr As UAUADODB.Field
          Get
              Return Me._Cidade_Terr
          End Get
          Set(value As UAUADODB.Field)
              ' Replacing this reference changes what every later read through Cidade_Terr returns
              ' within this MyFields object only.
              Me._Cidade_Terr = value
          End Set
      End Property
      
      Public Property Uf_Terr As UAUADODB.Field
          Get
              Return Me._Uf_Terr
          End Get
          Set(value As UAUADODB.Field)
              Me._Uf_Terr = value
          End Set
      End Property
      
      Public Property Cep_Terr As UAUADODB.Field
          Get
              Return Me._Cep_Terr
          End Get
          Set(value As UAUADODB.Field)
              ' Cep_Terr is the last holder. A new column's backing field goes after _Cep_Terr and
              ' its property goes after this one, before End Class, matching its position in
              ' TerrenoColumnNames and ColumnNames.
              Me._Cep_Terr = value
          End Set
      End Property

    End Class

#End Region

End Class
