' Maps numeric product codes to enumeration members so that the XmlSerializer can read and write
' them as element text in the XML namespace named on the type. Each member gets its integer from
' its position in the list, counting up from zero, while its XML text comes only from its
' XmlEnumAttribute; the member name never appears in the output. Several codes are declared more
' than once under names with extra trailing digits, so the enum has more members than distinct
' texts. Inserting, removing or moving any member renumbers every member after it, which matters
' to any code that stores or compares the integer rather than the text.
Namespace NFe.Classes.Serializar
    ''' <summary>
    ''' No underlying type is declared, so the members are Integer values. AnonymousType:=True makes
    ''' the serializer treat the enum as the inline content of an element or attribute rather than
    ''' as a named schema type. SerializableAttribute lets runtime serializers persist a value, and
    ''' those store the integer, not the XmlEnum text, so saved data of that kind depends on the
    ''' member order below. ComVisibleAttribute(False) keeps the enum out of any COM type library
    ''' built from the assembly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
     System.SerializableAttribute(),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/nfe"),
     System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TcProdANP

        ''' <summary>
        ''' As the first member this is integer 0, the default for any field of this type that is
        ''' never assigned. An untouched field will therefore write 110203073 and not an empty
        ''' element. The next two members are 1 and 2, and every later member counts on from there
        ''' by position.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110203073")> _
        ANP_110203073

        ''' <summary>
        ''' ANP_110204001 is 1. The digits in its name are not its value: CType(110204001,
        ''' TcProdANP) gives an undefined value rather than this member, and the XmlSerializer has
        ''' no text to write for such a value.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110204001")> _
        ANP_110204001

        ''' <summary>
        ''' ANP_110204002 is 2. Enum.ToString returns the name ANP_110204002, not the XML text.
        ''' Removing the four-character ANP_ prefix recovers the code for this member, but the same
        ''' trick gives a ten-digit string for repeats such as ANP_1102030921.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110204002")> _
        ANP_110204002

        ''' <summary>
        ''' ANP_140101027 is 3. The other 140101 codes are spread far down the list, so members
        ''' whose codes are close can have integers that are far apart.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("140101027")> _
        ANP_140101027

        ''' <summary>
        ''' The codes are not sorted: 140101026 comes after 140101027 here, and the order carries no
        ''' meaning for the XML. It matters only for the integer each member receives, so sorting
        ''' the list would renumber everything after the first change.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("140101026")> _
        ANP_140101026

        ''' <summary>
        ''' ANP_740101005 is 5. The 740101 codes here run 005, 004, 001, 006, 002, and 740101007 and
        ''' 740101003 come much later, so the order of the codes cannot be read from the order of
        ''' the integers.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("740101005")> _
        ANP_740101005

        ''' <summary>
        ''' ANP_740101004 is 6, one more than ANP_740101005, even though its code is smaller.
        ''' Integers follow listing position and nothing else.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("740101004")> _
        ANP_740101004

        ''' <summary>
        ''' This member is 7. Enum.IsDefined(GetType(TcProdANP), "740101001") returns False, because
        ''' with a string IsDefined checks member names, and those start with ANP_. A lookup by code
        ''' text has to go through the XmlEnumAttribute values.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("740101001")> _
        ANP_740101001

        ''' <summary>
        ''' This member is 8. Code 740101006 sits between 001 and 002, so a range test on the
        ''' integers cannot pick out the 740101 codes by number.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("740101006")> _
        ANP_740101006

        ''' <summary>
        ''' This member is 9. With 740101007 and 740101003 listed hundreds of members later, the
        ''' 740101 codes occupy integers 5 to 9 plus two much higher values.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("740101002")> _
        ANP_740101002

        ''' <summary>
        ''' Reading element text 110203083 gives this member, integer 10. Text that matches no
        ''' XmlEnumAttribute in this list has no member to map to, and the read fails.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110203083")> _
        ANP_110203083

        ''' <summary>
        ''' This member is 11. The XML carries only the text 910101001, so a receiver of the
        ''' document never sees the integer, which matters only inside this program.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("910101001")> _
        ANP_910101001

        ''' <summary>
        ''' This member is 12. The 110103 codes are scattered across the whole list rather than kept
        ''' together.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110103001")> _
        ANP_110103001

        ''' <summary>
        ''' This member is 13. The other 330101 codes appear far below in the order 003, 008, 002,
        ''' 009, 010, 007, 005, 006, 004, so no contiguous integer range holds this code family.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("330101001")> _
        ANP_330101001

        ''' <summary>
        ''' This member is 14. Enum.Parse(GetType(TcProdANP), "110203091") does not find this
        ''' member: Parse reads a string of digits as a number, so it returns the undefined integer
        ''' value 110203091.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110203091")> _
        ANP_110203091

        ''' <summary>
        ''' An undefined value like the one Parse returns prints its number from ToString, for
        ''' example "110203091", which looks like a code but is not a member. A check with
        ''' Enum.IsDefined on the integer tells the two cases apart.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("120204001")> _
        ANP_120204001

        ''' <summary>
        ''' Code 110106001 comes first among the 110106 codes. 110106010 and 110106002 follow a
        ''' little further down, and the family ends with 110106008 as the last member.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110106001")> _
        ANP_110106001

        <System.Xml.Serialization.XmlEnumAttribute("120206001")> _
        ANP_120206001

        ''' <summary>
        ''' This member is 18. It is the first of many 110101 codes, which keep recurring out of
        ''' numeric order into the lower part of the list, where 110101050 appears.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110101001")> _
        ANP_110101001

        ''' <summary>
        ''' This member is 19, directly after ANP_110101001 at 18, so neighbouring integers hold
        ''' codes whose last digits differ by 41.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110101042")> _
        ANP_110101042

        ''' <summary>
        ''' 810201001 is the first 810201 code. Its sibling 810201002 sits near the end of the list,
        ''' hundreds of integers away.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("810201001")> _
        ANP_810201001

        ''' <summary>
        ''' This member is 21. The 110204 codes that started at integers 1 and 2 keep recurring,
        ''' split into several runs rather than one block.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110204003")> _
        ANP_110204003

        ''' <summary>
        ''' This member is 22. 330201005, 330201006 and 330201004 take integers 22 to 24. The
        ''' remaining 330201 codes come later in the order 001, 007, 010, 009, 008, 002, 003.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("330201005")> _
        ANP_330201005

        <System.Xml.Serialization.XmlEnumAttribute("330201006")> _
        ANP_330201006

        <System.Xml.Serialization.XmlEnumAttribute("330201004")> _
        ANP_330201004

        ''' <summary>
        ''' This member is 25, the first of the 110105 codes. Those run from here almost to the end:
        ''' 110105026 is the second-to-last member.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110105001")> _
        ANP_110105001

        ''' <summary>
        ''' This member is 26, while its numeric neighbour 110203073 is member 0. How close two
        ''' codes are as text says nothing about how close their integers are.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110203072")> _
        ANP_110203072

        ''' <summary>
        ''' 110203001, 110203002 and 110203003 are members 27, 30 and 32, with other codes listed
        ''' between them, so the 110203 codes do not take consecutive integers.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110203001")> _
        ANP_110203001

        <System.Xml.Serialization.XmlEnumAttribute("110201001")> _
        ANP_110201001

        <System.Xml.Serialization.XmlEnumAttribute("110101002")> _
        ANP_110101002

        <System.Xml.Serialization.XmlEnumAttribute("110203002")> _
        ANP_110203002

        <System.Xml.Serialization.XmlEnumAttribute("120205010")> _
        ANP_120205010

        <System.Xml.Serialization.XmlEnumAttribute("110203003")> _
        ANP_110203003

        ''' <summary>
        ''' From here through 110204011 the codes run in numeric order, one integer per code. In
        ''' this stretch the integer minus 29 gives the last three digits: 110204004 is 33 and
        ''' 110204011 is 40. This holds only inside this run.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110204004")> _
        ANP_110204004

        <System.Xml.Serialization.XmlEnumAttribute("110204005")> _
        ANP_110204005

        <System.Xml.Serialization.XmlEnumAttribute("110204006")> _
        ANP_110204006

        <System.Xml.Serialization.XmlEnumAttribute("110204007")> _
        ANP_110204007

        <System.Xml.Serialization.XmlEnumAttribute("110204008")> _
        ANP_110204008

        <System.Xml.Serialization.XmlEnumAttribute("110204009")> _
        ANP_110204009

        <System.Xml.Serialization.XmlEnumAttribute("110204010")> _
        ANP_110204010

        ''' <summary>
        ''' This member is 40 and closes the run. The next member, a 110105 code, breaks the
        ''' arithmetic that held for 004 through 011.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110204011")> _
        ANP_110204011

        <System.Xml.Serialization.XmlEnumAttribute("110105027")> _
        ANP_110105027

        ''' <summary>
        ''' 110103003 is listed before 110103002. Reordering the two to match their codes would swap
        ''' their integers and break any stored integer that refers to them.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110103003")> _
        ANP_110103003

        <System.Xml.Serialization.XmlEnumAttribute("110103002")> _
        ANP_110103002

        ''' <summary>
        ''' 110105002 follows 110105001 and 110105027 in the list, so within one family the integers
        ''' do not follow the codes.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110105002")> _
        ANP_110105002

        <System.Xml.Serialization.XmlEnumAttribute("110205001")> _
        ANP_110205001

        ''' <summary>
        ''' 120203002 is followed a little later by 120203001; 120203004, 120203005 and 120203003
        ''' come further down, in that order.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("120203002")> _
        ANP_120203002

        <System.Xml.Serialization.XmlEnumAttribute("120205001")> _
        ANP_120205001

        <System.Xml.Serialization.XmlEnumAttribute("110203004")> _
        ANP_110203004

        <System.Xml.Serialization.XmlEnumAttribute("120203001")> _
        ANP_120203001

        ''' <summary>
        ''' 530102001 is followed by 530101002. The other 530101 codes appear later in the order
        ''' 001, 020, 018, 003, 019.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("530102001")> _
        ANP_530102001

        <System.Xml.Serialization.XmlEnumAttribute("530101002")> _
        ANP_530101002

        ''' <summary>
        ''' 110108001 is the first of six 110108 codes. 002 through 006 appear later in ascending
        ''' order, so among themselves their integers keep the code order.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110108001")> _
        ANP_110108001

        <System.Xml.Serialization.XmlEnumAttribute("110105017")> _
        ANP_110105017

        <System.Xml.Serialization.XmlEnumAttribute("110206019")> _
        ANP_110206019

        <System.Xml.Serialization.XmlEnumAttribute("110205023")> _
        ANP_110205023

        ''' <summary>
        ''' ANP_1102030921 declares the same text again later. A Select Case that lists only this
        ''' member misses values held as the other one, so code that branches on 110203092 has to
        ''' test both members.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110203092")> _
        ANP_110203092

        <System.Xml.Serialization.XmlEnumAttribute("110201002")> _
        ANP_110201002

        <System.Xml.Serialization.XmlEnumAttribute("120202001")> _
        ANP_120202001

        ''' <summary>
        ''' The 110101 and 110103 codes interleave here: 110101003 and 110101004, then 110103004 and
        ''' 110103005, then back to 110101005.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110101003")> _
        ANP_110101003

        <System.Xml.Serialization.XmlEnumAttribute("110101004")> _
        ANP_110101004

        <System.Xml.Serialization.XmlEnumAttribute("110103004")> _
        ANP_110103004

        <System.Xml.Serialization.XmlEnumAttribute("110103005")> _
        ANP_110103005

        <System.Xml.Serialization.XmlEnumAttribute("110101005")> _
        ANP_110101005

        ''' <summary>
        ''' 110204012, 013 and 014 take three consecutive integers, a shorter run of the same kind
        ''' as 004 to 011 above.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110204012")> _
        ANP_110204012

        <System.Xml.Serialization.XmlEnumAttribute("110204013")> _
        ANP_110204013

        <System.Xml.Serialization.XmlEnumAttribute("110204014")> _
        ANP_110204014

        <System.Xml.Serialization.XmlEnumAttribute("110102001")> _
        ANP_110102001

        ''' <summary>
        ''' 120207003 comes before its siblings. 120207001, 120207004, 120207002 and 120207005
        ''' appear later in that order.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("120207003")> _
        ANP_120207003

        ''' <summary>
        ''' 110201003 to 110201006 take four consecutive integers in code order. The 110201 codes
        ''' repeat this pattern in several short runs further down.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110201003")> _
        ANP_110201003

        <System.Xml.Serialization.XmlEnumAttribute("110201004")> _
        ANP_110201004

        <System.Xml.Serialization.XmlEnumAttribute("110201005")> _
        ANP_110201005

        <System.Xml.Serialization.XmlEnumAttribute("110201006")> _
        ANP_110201006

        ''' <summary>
        ''' 110206001 opens the 110206 codes. 002 to 011 follow in scattered runs, and 019 to 021
        ''' appear at different points among them.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110206001")> _
        ANP_110206001

        <System.Xml.Serialization.XmlEnumAttribute("110205002")> _
        ANP_110205002

        <System.Xml.Serialization.XmlEnumAttribute("110203005")> _
        ANP_110203005

        <System.Xml.Serialization.XmlEnumAttribute("110205003")> _
        ANP_110205003

        ''' <summary>
        ''' 330201001 is listed after 330201004 to 006, though its code is the lowest of that
        ''' family.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("330201001")> _
        ANP_330201001

        <System.Xml.Serialization.XmlEnumAttribute("110206002")> _
        ANP_110206002

        <System.Xml.Serialization.XmlEnumAttribute("110101006")> _
        ANP_110101006

        <System.Xml.Serialization.XmlEnumAttribute("110101007")> _
        ANP_110101007

        ''' <summary>
        ''' 110101038 is followed by 110101039 only hundreds of members later, so the two have
        ''' integers far apart.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110101038")> _
        ANP_110101038

        <System.Xml.Serialization.XmlEnumAttribute("120205002")> _
        ANP_120205002

        ''' <summary>
        ''' 820101001 and 820101010 open the 820101 codes. The rest of that family, including every
        ''' member that repeats one of its codes, comes further down.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101001")> _
        ANP_820101001

        <System.Xml.Serialization.XmlEnumAttribute("820101010")> _
        ANP_820101010

        ''' <summary>
        ''' Members ending in 999 are ordinary entries. Nothing in this type treats them differently
        ''' from the others.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101999")> _
        ANP_820101999

        ''' <summary>
        ''' The XML text of a member can be changed without touching its integer, and its integer
        ''' can be changed by moving it without touching its text. Text matters to the serializer
        ''' and position matters to integer comparisons.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110206003")> _
        ANP_110206003

        <System.Xml.Serialization.XmlEnumAttribute("110201007")> _
        ANP_110201007

        ''' <summary>
        ''' 120201001 is the first 120201 code. 120201002 and 120201003 appear far below.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("120201001")> _
        ANP_120201001

        <System.Xml.Serialization.XmlEnumAttribute("110201008")> _
        ANP_110201008

        <System.Xml.Serialization.XmlEnumAttribute("110103017")> _
        ANP_110103017

        <System.Xml.Serialization.XmlEnumAttribute("110205004")> _
        ANP_110205004

        ''' <summary>
        ''' 110203077 sits among 110205 and 110101 codes. Other 110203 codes in the 070s to 090s
        ''' (072, 073, 083, 091, 092) are placed with the same lack of pattern.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110203077")> _
        ANP_110203077

        <System.Xml.Serialization.XmlEnumAttribute("110101008")> _
        ANP_110101008

        ''' <summary>
        ''' 110203006 to 110203010 appear in code order, but 110201009 falls between 007 and 008, so
        ''' their integers are not contiguous.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110203006")> _
        ANP_110203006

        <System.Xml.Serialization.XmlEnumAttribute("110203007")> _
        ANP_110203007

        <System.Xml.Serialization.XmlEnumAttribute("110201009")> _
        ANP_110201009

        <System.Xml.Serialization.XmlEnumAttribute("110203008")> _
        ANP_110203008

        <System.Xml.Serialization.XmlEnumAttribute("110203009")> _
        ANP_110203009

        <System.Xml.Serialization.XmlEnumAttribute("110203010")> _
        ANP_110203010

        <System.Xml.Serialization.XmlEnumAttribute("120203004")> _
        ANP_120203004

        <System.Xml.Serialization.XmlEnumAttribute("110206004")> _
        ANP_110206004

        ''' <summary>
        ''' 610101009 is listed before 610101005 and 006, which come next among the 610101 codes.
        ''' 010, 002 to 004, 001, 007 and 008 are placed later still.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("610101009")> _
        ANP_610101009

        <System.Xml.Serialization.XmlEnumAttribute("120205003")> _
        ANP_120205003

        <System.Xml.Serialization.XmlEnumAttribute("110205005")> _
        ANP_110205005

        ''' <summary>
        ''' This member writes 110203092, the same text as ANP_110203092 above. The extra trailing 1
        ''' in its name only keeps the identifier unique and is not part of any code. The XML cannot
        ''' tell the two apart, so a value written from this member is not guaranteed to come back
        ''' as this member. Comparisons of the two members by value in code will also differ even
        ''' though the XML output is identical.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110203092")> _
        ANP_1102030921

        ''' <summary>
        ''' Enum.GetValues returns every member as its own entry, including both members for
        ''' 110203092. A list of choices built from GetValues therefore shows that code twice.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110204015")> _
        ANP_110204015

        ''' <summary>
        ''' 210202003 comes before 210202001 and 210202002, so within this group the integers do not
        ''' rise with the codes.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("210202003")> _
        ANP_210202003

        <System.Xml.Serialization.XmlEnumAttribute("210202001")> _
        ANP_210202001

        <System.Xml.Serialization.XmlEnumAttribute("210202002")> _
        ANP_210202002

        <System.Xml.Serialization.XmlEnumAttribute("110105018")> _
        ANP_110105018

        <System.Xml.Serialization.XmlEnumAttribute("110203011")> _
        ANP_110203011

        <System.Xml.Serialization.XmlEnumAttribute("110203012")> _
        ANP_110203012

        <System.Xml.Serialization.XmlEnumAttribute("110101009")> _
        ANP_110101009

        ''' <summary>
        ''' 110104001 and 110104006 are adjacent here. The other 110104 codes come later in the
        ''' order 008, 002, 003, 005, 004, 007.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110104001")> _
        ANP_110104001

        <System.Xml.Serialization.XmlEnumAttribute("110104006")> _
        ANP_110104006

        ''' <summary>
        ''' 110106010 precedes 110106002 and 110106003 in the list, the reverse of their code order.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110106010")> _
        ANP_110106010

        <System.Xml.Serialization.XmlEnumAttribute("110202007")> _
        ANP_110202007

        <System.Xml.Serialization.XmlEnumAttribute("110106002")> _
        ANP_110106002

        ''' <summary>
        ''' 110111002 is listed long before 110111001, so the higher code gets the lower integer.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110111002")> _
        ANP_110111002

        <System.Xml.Serialization.XmlEnumAttribute("110103006")> _
        ANP_110103006

        <System.Xml.Serialization.XmlEnumAttribute("110105003")> _
        ANP_110105003

        ''' <summary>
        ''' 110201010, 011 and 012 take three consecutive integers in code order.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110201010")> _
        ANP_110201010

        <System.Xml.Serialization.XmlEnumAttribute("110201011")> _
        ANP_110201011

        <System.Xml.Serialization.XmlEnumAttribute("110201012")> _
        ANP_110201012

        <System.Xml.Serialization.XmlEnumAttribute("110101010")> _
        ANP_110101010

        <System.Xml.Serialization.XmlEnumAttribute("110101011")> _
        ANP_110101011

        ''' <summary>
        ''' 110108002 is followed shortly by 110108003, with other codes between them, and the later
        ''' 004 to 006 keep ascending.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110108002")> _
        ANP_110108002

        ''' <summary>
        ''' 110107001 opens the 110107 codes. The others follow in the order 002, 003, 005, 004,
        ''' 006, so 004 and 005 end up with integers in reverse.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110107001")> _
        ANP_110107001

        <System.Xml.Serialization.XmlEnumAttribute("120202002")> _
        ANP_120202002

        <System.Xml.Serialization.XmlEnumAttribute("110106003")> _
        ANP_110106003

        <System.Xml.Serialization.XmlEnumAttribute("110108003")> _
        ANP_110108003

        <System.Xml.Serialization.XmlEnumAttribute("110203085")> _
        ANP_110203085

        <System.Xml.Serialization.XmlEnumAttribute("110201013")> _
        ANP_110201013

        ''' <summary>
        ''' The 110207 codes 001 to 007 appear in ascending order down the list, though far apart,
        ''' so among themselves their integers follow the code order.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110207001")> _
        ANP_110207001

        <System.Xml.Serialization.XmlEnumAttribute("110105023")> _
        ANP_110105023

        <System.Xml.Serialization.XmlEnumAttribute("110101012")> _
        ANP_110101012

        <System.Xml.Serialization.XmlEnumAttribute("110201014")> _
        ANP_110201014

        ''' <summary>
        ''' 620501002 precedes 620501001, another pair whose integers run opposite to their codes.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("620501002")> _
        ANP_620501002

        <System.Xml.Serialization.XmlEnumAttribute("620501001")> _
        ANP_620501001

        ''' <summary>
        ''' 610101005 and 610101006 take adjacent integers in code order, unlike the 610101 family
        ''' as a whole.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("610101005")> _
        ANP_610101005

        <System.Xml.Serialization.XmlEnumAttribute("610101006")> _
        ANP_610101006

        ''' <summary>
        ''' 530101001, 020 and 018 sit together here, with 530101002 earlier and 003 and 019 later.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("530101001")> _
        ANP_530101001

        <System.Xml.Serialization.XmlEnumAttribute("530101020")> _
        ANP_530101020

        <System.Xml.Serialization.XmlEnumAttribute("530101018")> _
        ANP_530101018

        <System.Xml.Serialization.XmlEnumAttribute("110205006")> _
        ANP_110205006

        <System.Xml.Serialization.XmlEnumAttribute("110201015")> _
        ANP_110201015

        <System.Xml.Serialization.XmlEnumAttribute("110203013")> _
        ANP_110203013

        <System.Xml.Serialization.XmlEnumAttribute("110202001")> _
        ANP_110202001

        ''' <summary>
        ''' 120104001 is followed by 120102001, and 120103001 and 120101001 come further down, so
        ''' codes that rise by their middle digits are not listed in that order.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("120104001")> _
        ANP_120104001

        <System.Xml.Serialization.XmlEnumAttribute("120102001")> _
        ANP_120102001

        <System.Xml.Serialization.XmlEnumAttribute("110205024")> _
        ANP_110205024

        <System.Xml.Serialization.XmlEnumAttribute("120205009")> _
        ANP_120205009

        ''' <summary>
        ''' 540101002 is listed before 540101001.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("540101002")> _
        ANP_540101002

        <System.Xml.Serialization.XmlEnumAttribute("540101001")> _
        ANP_540101001

        <System.Xml.Serialization.XmlEnumAttribute("110107002")> _
        ANP_110107002

        ''' <summary>
        ''' 620601003 is the first 620601 code listed. 620601001, 004 and 002 follow in that order
        ''' much later.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("620601003")> _
        ANP_620601003

        <System.Xml.Serialization.XmlEnumAttribute("110201016")> _
        ANP_110201016

        <System.Xml.Serialization.XmlEnumAttribute("110101013")> _
        ANP_110101013

        <System.Xml.Serialization.XmlEnumAttribute("120207001")> _
        ANP_120207001

        <System.Xml.Serialization.XmlEnumAttribute("110206020")> _
        ANP_110206020

        <System.Xml.Serialization.XmlEnumAttribute("110104008")> _
        ANP_110104008

        <System.Xml.Serialization.XmlEnumAttribute("110201017")> _
        ANP_110201017

        <System.Xml.Serialization.XmlEnumAttribute("110108004")> _
        ANP_110108004

        <System.Xml.Serialization.XmlEnumAttribute("110201018")> _
        ANP_110201018

        <System.Xml.Serialization.XmlEnumAttribute("330201007")> _
        ANP_330201007

        <System.Xml.Serialization.XmlEnumAttribute("110205007")> _
        ANP_110205007

        <System.Xml.Serialization.XmlEnumAttribute("110203086")> _
        ANP_110203086

        <System.Xml.Serialization.XmlEnumAttribute("110205008")> _
        ANP_110205008

        ''' <summary>
        ''' 340101002 comes first. 340101003 and 340101001 appear much later in that order.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("340101002")> _
        ANP_340101002

        ''' <summary>
        ''' 130202002, 003 and 004 alternate here with codes from other families. 130202006, 001,
        ''' 005, 008 and 007 are listed later.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("130202002")> _
        ANP_130202002

        <System.Xml.Serialization.XmlEnumAttribute("430101002")> _
        ANP_430101002

        <System.Xml.Serialization.XmlEnumAttribute("130202003")> _
        ANP_130202003

        <System.Xml.Serialization.XmlEnumAttribute("560101002")> _
        ANP_560101002

        <System.Xml.Serialization.XmlEnumAttribute("130202004")> _
        ANP_130202004

        ''' <summary>
        ''' The 820101 codes in this block appear again further down under names with an extra
        ''' digit. Each repeat writes the same text as the first member that carries the plain code,
        ''' so only the first one can be relied on to survive a write and read back.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101026")> _
        ANP_820101026

        <System.Xml.Serialization.XmlEnumAttribute("820101032")> _
        ANP_820101032

        <System.Xml.Serialization.XmlEnumAttribute("820101027")> _
        ANP_820101027

        ''' <summary>
        ''' ANP_820101004 = ANP_8201010041 is False in code, although both write 820101004.
        ''' Comparisons by value treat them as different codes.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101004")> _
        ANP_820101004

        ''' <summary>
        ''' A Dictionary keyed by this enum treats ANP_820101005 and ANP_8201010051 as two keys,
        ''' since they are different integers, even though the XML cannot tell them apart.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101005")> _
        ANP_820101005

        ''' <summary>
        ''' 820101022 has no second member in this list, so this text and this member match one to
        ''' one.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101022")> _
        ANP_820101022

        ''' <summary>
        ''' ANP_820101007, ANP_8201010071, ANP_8201010072 and ANP_8201010073 all write 820101007.
        ''' This one has the lowest integer of the four.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101007")> _
        ANP_820101007

        ''' <summary>
        ''' Enum.GetNames returns ANP_820101002 and the four repeats ending in 1 to 4. Removing ANP_
        ''' from a repeat gives a ten-digit string that is not a code.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101002")> _
        ANP_820101002

        ''' <summary>
        ''' 820101009 is written by four members: this one and ANP_8201010091, ANP_8201010092 and
        ''' ANP_8201010093.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101009")> _
        ANP_820101009

        ''' <summary>
        ''' 820101008 is also written by four members: this one and the three ending in 1, 2 and 3.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101008")> _
        ANP_820101008

        <System.Xml.Serialization.XmlEnumAttribute("820101014")> _
        ANP_820101014

        <System.Xml.Serialization.XmlEnumAttribute("820101006")> _
        ANP_820101006

        ''' <summary>
        ''' 820101016 and 820101015 sit out of numeric order, and each is repeated twice further
        ''' down.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101016")> _
        ANP_820101016

        <System.Xml.Serialization.XmlEnumAttribute("820101015")> _
        ANP_820101015

        ''' <summary>
        ''' Shares code 820101014 with ANP_820101014; this is the second member with that text.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101014")> _
        ANP_8201010141

        ''' <summary>
        ''' Shares code 820101006 with ANP_820101006. This code has five members in all, counting
        ''' the later ones ending in 2, 3 and 4.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101006")> _
        ANP_8201010061

        ''' <summary>
        ''' 820101031 and 820101030 each appear once, in descending order.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101031")> _
        ANP_820101031

        <System.Xml.Serialization.XmlEnumAttribute("820101030")> _
        ANP_820101030

        ''' <summary>
        ''' Shares code 820101016 with ANP_820101016.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101016")> _
        ANP_8201010161

        ''' <summary>
        ''' Shares code 820101015 with ANP_820101015.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101015")> _
        ANP_8201010151

        ''' <summary>
        ''' 820101025 has no repeat, unlike the 820101 members around it.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101025")> _
        ANP_820101025

        ''' <summary>
        ''' Shares code 820101007 with ANP_820101007. Later repeats end in 2 and 3.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101007")> _
        ANP_8201010071

        ''' <summary>
        ''' Shares code 820101002 with ANP_820101002. This code has five members in all, up to the
        ''' one ending in 4.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101002")> _
        ANP_8201010021

        ''' <summary>
        ''' Shares code 820101026 with ANP_820101026.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101026")> _
        ANP_8201010261

        ''' <summary>
        ''' Shares code 820101009 with ANP_820101009. Later repeats end in 2 and 3.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101009")> _
        ANP_8201010091

        ''' <summary>
        ''' Shares code 820101008 with ANP_820101008. Later repeats end in 2 and 3.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101008")> _
        ANP_8201010081

        ''' <summary>
        ''' Shares code 820101027 with ANP_820101027.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101027")> _
        ANP_8201010271

        ''' <summary>
        ''' Third member for code 820101007, after ANP_820101007 and ANP_8201010071.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101007")> _
        ANP_8201010072

        ''' <summary>
        ''' Third member for code 820101002, after ANP_820101002 and ANP_8201010021.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101002")> _
        ANP_8201010022

        ''' <summary>
        ''' 820101028 and 820101029 each get one repeat, ANP_8201010281 and ANP_8201010291, listed
        ''' among the 420 codes near the end.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101028")> _
        ANP_820101028

        <System.Xml.Serialization.XmlEnumAttribute("820101029")> _
        ANP_820101029

        ''' <summary>
        ''' Third member for code 820101009.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101009")> _
        ANP_8201010092

        ''' <summary>
        ''' Third member for code 820101008.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101008")> _
        ANP_8201010082

        ''' <summary>
        ''' 820101011, 003, 013 and 012 each have later repeats. 820101011, 013 and 012 are written
        ''' by three members each, and 820101003 by four.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101011")> _
        ANP_820101011

        <System.Xml.Serialization.XmlEnumAttribute("820101003")> _
        ANP_820101003

        <System.Xml.Serialization.XmlEnumAttribute("820101013")> _
        ANP_820101013

        <System.Xml.Serialization.XmlEnumAttribute("820101012")> _
        ANP_820101012

        ''' <summary>
        ''' 820101017 to 820101021 run in code order. Only 017 and 018 are repeated later.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101017")> _
        ANP_820101017

        <System.Xml.Serialization.XmlEnumAttribute("820101018")> _
        ANP_820101018

        <System.Xml.Serialization.XmlEnumAttribute("820101019")> _
        ANP_820101019

        <System.Xml.Serialization.XmlEnumAttribute("820101020")> _
        ANP_820101020

        <System.Xml.Serialization.XmlEnumAttribute("820101021")> _
        ANP_820101021

        ''' <summary>
        ''' 330101003 follows the 820101 block and is the second 330101 code to appear.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("330101003")> _
        ANP_330101003

        ''' <summary>
        ''' 130202006 sits between codes of unrelated families, away from 130202002 to 004.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("130202006")> _
        ANP_130202006

        <System.Xml.Serialization.XmlEnumAttribute("110203014")> _
        ANP_110203014

        ''' <summary>
        ''' 420201001 is written again by ANP_4202010011 near the end of the list, so this text also
        ''' has two members.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("420201001")> _
        ANP_420201001

        ''' <summary>
        ''' 420201003 is listed again later as ANP_4202010031. That member writes the same text as
        ''' this one.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("420201003")> _
        ANP_420201003

        ''' <summary>
        ''' 120204010 is listed again later as ANP_1202040101, with the same text.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("120204010")> _
        ANP_120204010

        <System.Xml.Serialization.XmlEnumAttribute("110103007")> _
        ANP_110103007

        ''' <summary>
        ''' 110204051 sits between 110204017 and 018, while 110204052 comes much later. The integers
        ''' here follow neither the numeric code order nor the codes' suffix order.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110204017")> _
        ANP_110204017

        <System.Xml.Serialization.XmlEnumAttribute("110204051")> _
        ANP_110204051

        <System.Xml.Serialization.XmlEnumAttribute("110204018")> _
        ANP_110204018

        ''' <summary>
        ''' 110205022 is followed by 110203069 and then 110203015 to 019, with 110206005 and
        ''' 110203088 placed between them.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110205022")> _
        ANP_110205022

        <System.Xml.Serialization.XmlEnumAttribute("110203069")> _
        ANP_110203069

        <System.Xml.Serialization.XmlEnumAttribute("110203015")> _
        ANP_110203015

        <System.Xml.Serialization.XmlEnumAttribute("110206005")> _
        ANP_110206005

        <System.Xml.Serialization.XmlEnumAttribute("110203016")> _
        ANP_110203016

        <System.Xml.Serialization.XmlEnumAttribute("110203017")> _
        ANP_110203017

        <System.Xml.Serialization.XmlEnumAttribute("110203018")> _
        ANP_110203018

        <System.Xml.Serialization.XmlEnumAttribute("110203088")> _
        ANP_110203088

        <System.Xml.Serialization.XmlEnumAttribute("110203019")> _
        ANP_110203019

        ''' <summary>
        ''' 530101003 and 530101019 close the 530101 codes.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("530101003")> _
        ANP_530101003

        <System.Xml.Serialization.XmlEnumAttribute("530101019")> _
        ANP_530101019

        <System.Xml.Serialization.XmlEnumAttribute("110101014")> _
        ANP_110101014

        ''' <summary>
        ''' 620101002 is the first 620101 code. 007, 001, 004, 005, 008, 003 and 006 follow later in
        ''' that order.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("620101002")> _
        ANP_620101002

        ''' <summary>
        ''' 720101001 and 720101002 take adjacent integers in code order.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("720101001")> _
        ANP_720101001

        <System.Xml.Serialization.XmlEnumAttribute("720101002")> _
        ANP_720101002

        <System.Xml.Serialization.XmlEnumAttribute("120205004")> _
        ANP_120205004

        <System.Xml.Serialization.XmlEnumAttribute("110203079")> _
        ANP_110203079

        <System.Xml.Serialization.XmlEnumAttribute("110203020")> _
        ANP_110203020

        <System.Xml.Serialization.XmlEnumAttribute("110201019")> _
        ANP_110201019

        <System.Xml.Serialization.XmlEnumAttribute("110203021")> _
        ANP_110203021

        <System.Xml.Serialization.XmlEnumAttribute("110108005")> _
        ANP_110108005

        <System.Xml.Serialization.XmlEnumAttribute("110101015")> _
        ANP_110101015

        <System.Xml.Serialization.XmlEnumAttribute("110104002")> _
        ANP_110104002

        <System.Xml.Serialization.XmlEnumAttribute("110101016")> _
        ANP_110101016

        <System.Xml.Serialization.XmlEnumAttribute("620101007")> _
        ANP_620101007

        <System.Xml.Serialization.XmlEnumAttribute("140102001")> _
        ANP_140102001

        <System.Xml.Serialization.XmlEnumAttribute("110105004")> _
        ANP_110105004

        <System.Xml.Serialization.XmlEnumAttribute("110107003")> _
        ANP_110107003

        <System.Xml.Serialization.XmlEnumAttribute("110203095")> _
        ANP_110203095

        ''' <summary>
        ''' 210301001 and 210301002 enclose a run of 810102 and 810101 codes, 130201002 among them,
        ''' so these two siblings are ten integers apart.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("210301001")> _
        ANP_210301001

        ''' <summary>
        ''' 810102001, 004 and 002 come first, and 810102003 only after 130201002. 810101002, 001
        ''' and 003 then follow in that order.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("810102001")> _
        ANP_810102001

        <System.Xml.Serialization.XmlEnumAttribute("810102004")> _
        ANP_810102004

        <System.Xml.Serialization.XmlEnumAttribute("810102002")> _
        ANP_810102002

        <System.Xml.Serialization.XmlEnumAttribute("130201002")> _
        ANP_130201002

        <System.Xml.Serialization.XmlEnumAttribute("810102003")> _
        ANP_810102003

        <System.Xml.Serialization.XmlEnumAttribute("810101002")> _
        ANP_810101002

        <System.Xml.Serialization.XmlEnumAttribute("810101001")> _
        ANP_810101001

        <System.Xml.Serialization.XmlEnumAttribute("810101003")> _
        ANP_810101003

        <System.Xml.Serialization.XmlEnumAttribute("210301002")> _
        ANP_210301002

        <System.Xml.Serialization.XmlEnumAttribute("330201010")> _
        ANP_330201010

        <System.Xml.Serialization.XmlEnumAttribute("110204016")> _
        ANP_110204016

        <System.Xml.Serialization.XmlEnumAttribute("110105005")> _
        ANP_110105005

        <System.Xml.Serialization.XmlEnumAttribute("110105006")> _
        ANP_110105006

        <System.Xml.Serialization.XmlEnumAttribute("110105007")> _
        ANP_110105007

        <System.Xml.Serialization.XmlEnumAttribute("110104003")> _
        ANP_110104003

        <System.Xml.Serialization.XmlEnumAttribute("110206006")> _
        ANP_110206006

        <System.Xml.Serialization.XmlEnumAttribute("110206007")> _
        ANP_110206007

        <System.Xml.Serialization.XmlEnumAttribute("110203022")> _
        ANP_110203022

        <System.Xml.Serialization.XmlEnumAttribute("110204019")> _
        ANP_110204019

        <System.Xml.Serialization.XmlEnumAttribute("110206008")> _
        ANP_110206008

        <System.Xml.Serialization.XmlEnumAttribute("110206009")> _
        ANP_110206009

        <System.Xml.Serialization.XmlEnumAttribute("110101043")> _
        ANP_110101043

        <System.Xml.Serialization.XmlEnumAttribute("110201020")> _
        ANP_110201020

        <System.Xml.Serialization.XmlEnumAttribute("110203023")> _
        ANP_110203023

        <System.Xml.Serialization.XmlEnumAttribute("110101017")> _
        ANP_110101017

        <System.Xml.Serialization.XmlEnumAttribute("110101018")> _
        ANP_110101018

        ''' <summary>
        ''' 210302004, 003 and 002 appear in descending order with 210101001 between them, and
        ''' 210302001 comes much later.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("210302004")> _
        ANP_210302004

        <System.Xml.Serialization.XmlEnumAttribute("210101001")> _
        ANP_210101001

        <System.Xml.Serialization.XmlEnumAttribute("210302003")> _
        ANP_210302003

        <System.Xml.Serialization.XmlEnumAttribute("210302002")> _
        ANP_210302002

        <System.Xml.Serialization.XmlEnumAttribute("210204001")> _
        ANP_210204001

        ''' <summary>
        ''' The 220101 codes run 003, 004, 002, 001, 005, 006. Their integers are consecutive but
        ''' not in code order.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("220101003")> _
        ANP_220101003

        <System.Xml.Serialization.XmlEnumAttribute("220101004")> _
        ANP_220101004

        <System.Xml.Serialization.XmlEnumAttribute("220101002")> _
        ANP_220101002

        <System.Xml.Serialization.XmlEnumAttribute("220101001")> _
        ANP_220101001

        <System.Xml.Serialization.XmlEnumAttribute("220101005")> _
        ANP_220101005

        <System.Xml.Serialization.XmlEnumAttribute("220101006")> _
        ANP_220101006

        <System.Xml.Serialization.XmlEnumAttribute("130202001")> _
        ANP_130202001

        <System.Xml.Serialization.XmlEnumAttribute("130202005")> _
        ANP_130202005

        ''' <summary>
        ''' 520101001 is followed by the 320101, 320103, 320102, 320201 and 320301 codes. Within
        ''' 320101 and 320102 the order is 001, 003, 002 and 002, 001, 004, 003.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("520101001")> _
        ANP_520101001

        <System.Xml.Serialization.XmlEnumAttribute("320101001")> _
        ANP_320101001

        <System.Xml.Serialization.XmlEnumAttribute("320101003")> _
        ANP_320101003

        <System.Xml.Serialization.XmlEnumAttribute("320101002")> _
        ANP_320101002

        <System.Xml.Serialization.XmlEnumAttribute("320103001")> _
        ANP_320103001

        <System.Xml.Serialization.XmlEnumAttribute("320102002")> _
        ANP_320102002

        <System.Xml.Serialization.XmlEnumAttribute("320102001")> _
        ANP_320102001

        <System.Xml.Serialization.XmlEnumAttribute("320102004")> _
        ANP_320102004

        <System.Xml.Serialization.XmlEnumAttribute("320102003")> _
        ANP_320102003

        <System.Xml.Serialization.XmlEnumAttribute("320201001")> _
        ANP_320201001

        <System.Xml.Serialization.XmlEnumAttribute("320201002")> _
        ANP_320201002

        ''' <summary>
        ''' 220102001 falls among the 320 codes. 220102002 appears much later.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("220102001")> _
        ANP_220102001

        <System.Xml.Serialization.XmlEnumAttribute("320301002")> _
        ANP_320301002

        <System.Xml.Serialization.XmlEnumAttribute("110204020")> _
        ANP_110204020

        <System.Xml.Serialization.XmlEnumAttribute("110203024")> _
        ANP_110203024

        <System.Xml.Serialization.XmlEnumAttribute("120205012")> _
        ANP_120205012

        <System.Xml.Serialization.XmlEnumAttribute("110207002")> _
        ANP_110207002

        <System.Xml.Serialization.XmlEnumAttribute("110203087")> _
        ANP_110203087

        ''' <summary>
        ''' 730101002 comes long before 730101001.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("730101002")> _
        ANP_730101002

        <System.Xml.Serialization.XmlEnumAttribute("210203001")> _
        ANP_210203001

        <System.Xml.Serialization.XmlEnumAttribute("210203002")> _
        ANP_210203002

        <System.Xml.Serialization.XmlEnumAttribute("110104005")> _
        ANP_110104005

        ''' <summary>
        ''' 140101023, 024 and 025 are in code order here, separate from 026 and 027 at the top and
        ''' from the main 140101 run further down.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("140101023")> _
        ANP_140101023

        <System.Xml.Serialization.XmlEnumAttribute("140101024")> _
        ANP_140101024

        <System.Xml.Serialization.XmlEnumAttribute("140101025")> _
        ANP_140101025

        ''' <summary>
        ''' 650101001 is here and 650101002 much later. Neither repeats.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("650101001")> _
        ANP_650101001

        <System.Xml.Serialization.XmlEnumAttribute("110207003")> _
        ANP_110207003

        <System.Xml.Serialization.XmlEnumAttribute("110201021")> _
        ANP_110201021

        <System.Xml.Serialization.XmlEnumAttribute("110103013")> _
        ANP_110103013

        <System.Xml.Serialization.XmlEnumAttribute("110201022")> _
        ANP_110201022

        <System.Xml.Serialization.XmlEnumAttribute("110203025")> _
        ANP_110203025

        <System.Xml.Serialization.XmlEnumAttribute("110203026")> _
        ANP_110203026

        <System.Xml.Serialization.XmlEnumAttribute("110206011")> _
        ANP_110206011

        <System.Xml.Serialization.XmlEnumAttribute("110206010")> _
        ANP_110206010

        <System.Xml.Serialization.XmlEnumAttribute("110203027")> _
        ANP_110203027

        ''' <summary>
        ''' ANP_1102030281 follows with the same text, so these two adjacent members, one integer
        ''' apart, write identical XML.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110203028")> _
        ANP_110203028

        ''' <summary>
        ''' Shares code 110203028 with the member just above. Both write identical XML, so which one
        ''' a read produces cannot be told from the text.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110203028")> _
        ANP_1102030281

        ''' <summary>
        ''' 330101008, 002 and 009 take consecutive integers out of code order, and 330101010
        ''' follows a few members later.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("330101008")> _
        ANP_330101008

        <System.Xml.Serialization.XmlEnumAttribute("330101002")> _
        ANP_330101002

        <System.Xml.Serialization.XmlEnumAttribute("330101009")> _
        ANP_330101009

        <System.Xml.Serialization.XmlEnumAttribute("620101001")> _
        ANP_620101001

        ''' <summary>
        ''' 610201001 to 003 are in code order, and 610201004 comes much later.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("610201001")> _
        ANP_610201001

        <System.Xml.Serialization.XmlEnumAttribute("610201002")> _
        ANP_610201002

        <System.Xml.Serialization.XmlEnumAttribute("610201003")> _
        ANP_610201003

        ''' <summary>
        ''' 710101001 has no relatives elsewhere in this list.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("710101001")> _
        ANP_710101001

        <System.Xml.Serialization.XmlEnumAttribute("110203074")> _
        ANP_110203074

        <System.Xml.Serialization.XmlEnumAttribute("110201023")> _
        ANP_110201023

        <System.Xml.Serialization.XmlEnumAttribute("110103008")> _
        ANP_110103008

        <System.Xml.Serialization.XmlEnumAttribute("110203029")> _
        ANP_110203029

        <System.Xml.Serialization.XmlEnumAttribute("120205005")> _
        ANP_120205005

        <System.Xml.Serialization.XmlEnumAttribute("110204021")> _
        ANP_110204021

        <System.Xml.Serialization.XmlEnumAttribute("110204022")> _
        ANP_110204022

        <System.Xml.Serialization.XmlEnumAttribute("110204023")> _
        ANP_110204023

        ''' <summary>
        ''' 620101004 and 005 are adjacent and ascending, unlike the rest of the 620101 codes.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("620101004")> _
        ANP_620101004

        <System.Xml.Serialization.XmlEnumAttribute("620101005")> _
        ANP_620101005

        <System.Xml.Serialization.XmlEnumAttribute("330101010")> _
        ANP_330101010

        <System.Xml.Serialization.XmlEnumAttribute("110202002")> _
        ANP_110202002

        <System.Xml.Serialization.XmlEnumAttribute("110202003")> _
        ANP_110202003

        <System.Xml.Serialization.XmlEnumAttribute("110207004")> _
        ANP_110207004

        <System.Xml.Serialization.XmlEnumAttribute("110101046")> _
        ANP_110101046

        <System.Xml.Serialization.XmlEnumAttribute("110204024")> _
        ANP_110204024

        ''' <summary>
        ''' 110113001 is the only 110113 code listed here.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110113001")> _
        ANP_110113001

        <System.Xml.Serialization.XmlEnumAttribute("110105015")> _
        ANP_110105015

        <System.Xml.Serialization.XmlEnumAttribute("110101019")> _
        ANP_110101019

        <System.Xml.Serialization.XmlEnumAttribute("110103015")> _
        ANP_110103015

        <System.Xml.Serialization.XmlEnumAttribute("110205025")> _
        ANP_110205025

        ''' <summary>
        ''' 110204025 to 029 rise through the list, but 120204009 and 110205026 sit among them, so
        ''' their integers have gaps.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110204025")> _
        ANP_110204025

        <System.Xml.Serialization.XmlEnumAttribute("110204026")> _
        ANP_110204026

        <System.Xml.Serialization.XmlEnumAttribute("110204027")> _
        ANP_110204027

        <System.Xml.Serialization.XmlEnumAttribute("120204009")> _
        ANP_120204009

        <System.Xml.Serialization.XmlEnumAttribute("110205026")> _
        ANP_110205026

        <System.Xml.Serialization.XmlEnumAttribute("110204028")> _
        ANP_110204028

        <System.Xml.Serialization.XmlEnumAttribute("110204029")> _
        ANP_110204029

        <System.Xml.Serialization.XmlEnumAttribute("110203080")> _
        ANP_110203080

        <System.Xml.Serialization.XmlEnumAttribute("120207004")> _
        ANP_120207004

        <System.Xml.Serialization.XmlEnumAttribute("110203030")> _
        ANP_110203030

        <System.Xml.Serialization.XmlEnumAttribute("110105025")> _
        ANP_110105025

        <System.Xml.Serialization.XmlEnumAttribute("110203031")> _
        ANP_110203031

        <System.Xml.Serialization.XmlEnumAttribute("110203084")> _
        ANP_110203084

        <System.Xml.Serialization.XmlEnumAttribute("110203032")> _
        ANP_110203032

        <System.Xml.Serialization.XmlEnumAttribute("110204030")> _
        ANP_110204030

        <System.Xml.Serialization.XmlEnumAttribute("110205009")> _
        ANP_110205009

        <System.Xml.Serialization.XmlEnumAttribute("110104004")> _
        ANP_110104004

        ''' <summary>
        ''' 110201024 to 030 are seven consecutive codes in seven consecutive integers, each one
        ''' higher than the last.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110201024")> _
        ANP_110201024

        <System.Xml.Serialization.XmlEnumAttribute("110201025")> _
        ANP_110201025

        <System.Xml.Serialization.XmlEnumAttribute("110201026")> _
        ANP_110201026

        <System.Xml.Serialization.XmlEnumAttribute("110201027")> _
        ANP_110201027

        <System.Xml.Serialization.XmlEnumAttribute("110201028")> _
        ANP_110201028

        <System.Xml.Serialization.XmlEnumAttribute("110201029")> _
        ANP_110201029

        <System.Xml.Serialization.XmlEnumAttribute("110201030")> _
        ANP_110201030

        <System.Xml.Serialization.XmlEnumAttribute("110207005")> _
        ANP_110207005

        <System.Xml.Serialization.XmlEnumAttribute("110204031")> _
        ANP_110204031

        <System.Xml.Serialization.XmlEnumAttribute("110207006")> _
        ANP_110207006

        ''' <summary>
        ''' 110201031 to 033 continue the 110201 sequence after one 110207 and one 110204 code.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110201031")> _
        ANP_110201031

        <System.Xml.Serialization.XmlEnumAttribute("110201032")> _
        ANP_110201032

        <System.Xml.Serialization.XmlEnumAttribute("110201033")> _
        ANP_110201033

        <System.Xml.Serialization.XmlEnumAttribute("120204002")> _
        ANP_120204002

        <System.Xml.Serialization.XmlEnumAttribute("110101020")> _
        ANP_110101020

        <System.Xml.Serialization.XmlEnumAttribute("220102002")> _
        ANP_220102002

        <System.Xml.Serialization.XmlEnumAttribute("110105008")> _
        ANP_110105008

        <System.Xml.Serialization.XmlEnumAttribute("110203033")> _
        ANP_110203033

        <System.Xml.Serialization.XmlEnumAttribute("110105009")> _
        ANP_110105009

        <System.Xml.Serialization.XmlEnumAttribute("110201034")> _
        ANP_110201034

        <System.Xml.Serialization.XmlEnumAttribute("110203034")> _
        ANP_110203034

        <System.Xml.Serialization.XmlEnumAttribute("110203035")> _
        ANP_110203035

        ''' <summary>
        ''' 640201001 is one of several 640 codes (640101001, 640401001, 640301001) listed far
        ''' apart.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("640201001")> _
        ANP_640201001

        <System.Xml.Serialization.XmlEnumAttribute("120205011")> _
        ANP_120205011

        <System.Xml.Serialization.XmlEnumAttribute("110101021")> _
        ANP_110101021

        <System.Xml.Serialization.XmlEnumAttribute("120103001")> _
        ANP_120103001

        <System.Xml.Serialization.XmlEnumAttribute("110203036")> _
        ANP_110203036

        <System.Xml.Serialization.XmlEnumAttribute("120204003")> _
        ANP_120204003

        <System.Xml.Serialization.XmlEnumAttribute("110201035")> _
        ANP_110201035

        <System.Xml.Serialization.XmlEnumAttribute("110204032")> _
        ANP_110204032

        <System.Xml.Serialization.XmlEnumAttribute("110101022")> _
        ANP_110101022

        <System.Xml.Serialization.XmlEnumAttribute("110201036")> _
        ANP_110201036

        <System.Xml.Serialization.XmlEnumAttribute("110101023")> _
        ANP_110101023

        <System.Xml.Serialization.XmlEnumAttribute("110101024")> _
        ANP_110101024

        <System.Xml.Serialization.XmlEnumAttribute("110101025")> _
        ANP_110101025

        <System.Xml.Serialization.XmlEnumAttribute("110101039")> _
        ANP_110101039

        <System.Xml.Serialization.XmlEnumAttribute("110204033")> _
        ANP_110204033

        <System.Xml.Serialization.XmlEnumAttribute("120207002")> _
        ANP_120207002

        <System.Xml.Serialization.XmlEnumAttribute("110202004")> _
        ANP_110202004

        <System.Xml.Serialization.XmlEnumAttribute("110202005")> _
        ANP_110202005

        ''' <summary>
        ''' ANP_1102030371 follows with the same text. Code testing for 110203037 by member has to
        ''' match both.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110203037")> _
        ANP_110203037

        ''' <summary>
        ''' Shares code 110203037 with the member just above.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110203037")> _
        ANP_1102030371

        <System.Xml.Serialization.XmlEnumAttribute("110201037")> _
        ANP_110201037

        <System.Xml.Serialization.XmlEnumAttribute("110203078")> _
        ANP_110203078

        <System.Xml.Serialization.XmlEnumAttribute("120203005")> _
        ANP_120203005

        ''' <summary>
        ''' Shares code 120204010 with ANP_120204010. The trailing 1 in the name is not part of the
        ''' code.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("120204010")> _
        ANP_1202040101

        <System.Xml.Serialization.XmlEnumAttribute("110201038")> _
        ANP_110201038

        <System.Xml.Serialization.XmlEnumAttribute("110201039")> _
        ANP_110201039

        ''' <summary>
        ''' 120101001 comes after 120104001, 120102001 and 120103001, so these four sibling codes
        ''' appear in the order 104, 102, 103, 101.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("120101001")> _
        ANP_120101001

        <System.Xml.Serialization.XmlEnumAttribute("110201040")> _
        ANP_110201040

        <System.Xml.Serialization.XmlEnumAttribute("110201041")> _
        ANP_110201041

        ''' <summary>
        ''' 740101007 is the second-to-last 740101 code in the list. Only 740101003 comes later.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("740101007")> _
        ANP_740101007

        ''' <summary>
        ''' Shares code 420201003 with ANP_420201003.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("420201003")> _
        ANP_4202010031

        <System.Xml.Serialization.XmlEnumAttribute("640101001")> _
        ANP_640101001

        <System.Xml.Serialization.XmlEnumAttribute("110205027")> _
        ANP_110205027

        <System.Xml.Serialization.XmlEnumAttribute("110103009")> _
        ANP_110103009

        <System.Xml.Serialization.XmlEnumAttribute("110103010")> _
        ANP_110103010

        <System.Xml.Serialization.XmlEnumAttribute("110205010")> _
        ANP_110205010

        ''' <summary>
        ''' From here through ANP_8201010083, each member repeats an 820101 code already defined
        ''' above. Their integers still count on by position, but their XML text duplicates earlier
        ''' members. This one matches ANP_820101018.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101018")> _
        ANP_8201010181

        ''' <summary>
        ''' Shares code 820101017 with ANP_820101017.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101017")> _
        ANP_8201010171

        ''' <summary>
        ''' Third member for code 820101006.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101006")> _
        ANP_8201010062

        ''' <summary>
        ''' Third member for code 820101014, after ANP_820101014 and ANP_8201010141.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101014")> _
        ANP_8201010142

        ''' <summary>
        ''' Fourth member for code 820101006.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101006")> _
        ANP_8201010063

        ''' <summary>
        ''' Third member for code 820101016.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101016")> _
        ANP_8201010162

        ''' <summary>
        ''' Third member for code 820101015.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101015")> _
        ANP_8201010152

        ''' <summary>
        ''' Fifth member for code 820101006. All five write the same text.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101006")> _
        ANP_8201010064

        ''' <summary>
        ''' Shares code 820101005 with ANP_820101005.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101005")> _
        ANP_8201010051

        ''' <summary>
        ''' Shares code 820101004 with ANP_820101004.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101004")> _
        ANP_8201010041

        ''' <summary>
        ''' Shares code 820101003 with ANP_820101003. This code has four members in all.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101003")> _
        ANP_8201010031

        ''' <summary>
        ''' Shares code 820101011 with ANP_820101011.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101011")> _
        ANP_8201010111

        ''' <summary>
        ''' Third member for code 820101003.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101003")> _
        ANP_8201010032

        ''' <summary>
        ''' Shares code 820101013 with ANP_820101013.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101013")> _
        ANP_8201010131

        ''' <summary>
        ''' Shares code 820101012 with ANP_820101012.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101012")> _
        ANP_8201010121

        ''' <summary>
        ''' Fourth member for code 820101002.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101002")> _
        ANP_8201010023

        ''' <summary>
        ''' Fourth member for code 820101007.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101007")> _
        ANP_8201010073

        ''' <summary>
        ''' Fifth member for code 820101002.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101002")> _
        ANP_8201010024

        ''' <summary>
        ''' Fourth member for code 820101009.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101009")> _
        ANP_8201010093

        ''' <summary>
        ''' Fourth member for code 820101008. This is the last repeat in this run of 820101 codes.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101008")> _
        ANP_8201010083

        ''' <summary>
        ''' 110301001 is the first member after the long run of 820101 repeats, and its text is
        ''' distinct again.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110301001")> _
        ANP_110301001

        ''' <summary>
        ''' 110208001 is here and 110208002 much later.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110208001")> _
        ANP_110208001

        <System.Xml.Serialization.XmlEnumAttribute("110203038")> _
        ANP_110203038

        <System.Xml.Serialization.XmlEnumAttribute("110203089")> _
        ANP_110203089

        <System.Xml.Serialization.XmlEnumAttribute("110201042")> _
        ANP_110201042

        <System.Xml.Serialization.XmlEnumAttribute("110101026")> _
        ANP_110101026

        <System.Xml.Serialization.XmlEnumAttribute("620502001")> _
        ANP_620502001

        <System.Xml.Serialization.XmlEnumAttribute("110203039")> _
        ANP_110203039

        <System.Xml.Serialization.XmlEnumAttribute("110202008")> _
        ANP_110202008

        <System.Xml.Serialization.XmlEnumAttribute("110204034")> _
        ANP_110204034

        ''' <summary>
        ''' 110110001 and 110110002 are far apart in the list but keep their code order.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110110001")> _
        ANP_110110001

        ''' <summary>
        ''' 310102001, 310103001 and 310101001 come in that order, and 310102002 appears much later.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("310102001")> _
        ANP_310102001

        <System.Xml.Serialization.XmlEnumAttribute("310103001")> _
        ANP_310103001

        <System.Xml.Serialization.XmlEnumAttribute("310101001")> _
        ANP_310101001

        <System.Xml.Serialization.XmlEnumAttribute("110101027")> _
        ANP_110101027

        <System.Xml.Serialization.XmlEnumAttribute("110205011")> _
        ANP_110205011

        <System.Xml.Serialization.XmlEnumAttribute("110201062")> _
        ANP_110201062

        <System.Xml.Serialization.XmlEnumAttribute("110203040")> _
        ANP_110203040

        ''' <summary>
        ''' 610101 and 610401 codes alternate in pairs with matching last digits: 002, 003, 004 of
        ''' each. 610101001 and 610401001 are paired the same way further down.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("610101002")> _
        ANP_610101002

        <System.Xml.Serialization.XmlEnumAttribute("610401002")> _
        ANP_610401002

        <System.Xml.Serialization.XmlEnumAttribute("610101003")> _
        ANP_610101003

        <System.Xml.Serialization.XmlEnumAttribute("610401003")> _
        ANP_610401003

        <System.Xml.Serialization.XmlEnumAttribute("610101004")> _
        ANP_610101004

        <System.Xml.Serialization.XmlEnumAttribute("610401004")> _
        ANP_610401004

        <System.Xml.Serialization.XmlEnumAttribute("110203041")> _
        ANP_110203041

        <System.Xml.Serialization.XmlEnumAttribute("110203042")> _
        ANP_110203042

        <System.Xml.Serialization.XmlEnumAttribute("110203043")> _
        ANP_110203043

        <System.Xml.Serialization.XmlEnumAttribute("110203094")> _
        ANP_110203094

        ''' <summary>
        ''' ANP_1102030441 follows with the same text. Reading 110203044 back yields only one of the
        ''' two members.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110203044")> _
        ANP_110203044

        ''' <summary>
        ''' Shares code 110203044 with the member just above.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110203044")> _
        ANP_1102030441

        <System.Xml.Serialization.XmlEnumAttribute("430101001")> _
        ANP_430101001

        <System.Xml.Serialization.XmlEnumAttribute("110206021")> _
        ANP_110206021

        <System.Xml.Serialization.XmlEnumAttribute("120204004")> _
        ANP_120204004

        <System.Xml.Serialization.XmlEnumAttribute("110207007")> _
        ANP_110207007

        <System.Xml.Serialization.XmlEnumAttribute("110203045")> _
        ANP_110203045

        <System.Xml.Serialization.XmlEnumAttribute("110201043")> _
        ANP_110201043

        <System.Xml.Serialization.XmlEnumAttribute("110203046")> _
        ANP_110203046

        <System.Xml.Serialization.XmlEnumAttribute("110203047")> _
        ANP_110203047

        <System.Xml.Serialization.XmlEnumAttribute("110203048")> _
        ANP_110203048

        <System.Xml.Serialization.XmlEnumAttribute("110203081")> _
        ANP_110203081

        <System.Xml.Serialization.XmlEnumAttribute("430101004")> _
        ANP_430101004

        ''' <summary>
        ''' Within both 510101 and 510102 the order is 003, 001, 002, while 510201 runs 001 to 003.
        ''' 510301 starts with 003 here and continues with 002 and 001 later.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("510101003")> _
        ANP_510101003

        <System.Xml.Serialization.XmlEnumAttribute("510101001")> _
        ANP_510101001

        <System.Xml.Serialization.XmlEnumAttribute("510101002")> _
        ANP_510101002

        <System.Xml.Serialization.XmlEnumAttribute("510102003")> _
        ANP_510102003

        <System.Xml.Serialization.XmlEnumAttribute("510102001")> _
        ANP_510102001

        <System.Xml.Serialization.XmlEnumAttribute("510102002")> _
        ANP_510102002

        <System.Xml.Serialization.XmlEnumAttribute("510201001")> _
        ANP_510201001

        <System.Xml.Serialization.XmlEnumAttribute("510201002")> _
        ANP_510201002

        <System.Xml.Serialization.XmlEnumAttribute("510201003")> _
        ANP_510201003

        <System.Xml.Serialization.XmlEnumAttribute("510301003")> _
        ANP_510301003

        ''' <summary>
        ''' This run of 140101 codes follows no numeric order. Together with 023 to 027 listed
        ''' earlier, and 029, 022, 999 and 020 later, the family is split into several parts of the
        ''' list.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("140101015")> _
        ANP_140101015

        <System.Xml.Serialization.XmlEnumAttribute("140101009")> _
        ANP_140101009

        <System.Xml.Serialization.XmlEnumAttribute("140101016")> _
        ANP_140101016

        <System.Xml.Serialization.XmlEnumAttribute("140101017")> _
        ANP_140101017

        <System.Xml.Serialization.XmlEnumAttribute("140101005")> _
        ANP_140101005

        <System.Xml.Serialization.XmlEnumAttribute("140101014")> _
        ANP_140101014

        <System.Xml.Serialization.XmlEnumAttribute("140101018")> _
        ANP_140101018

        <System.Xml.Serialization.XmlEnumAttribute("140101006")> _
        ANP_140101006

        <System.Xml.Serialization.XmlEnumAttribute("140101028")> _
        ANP_140101028

        <System.Xml.Serialization.XmlEnumAttribute("140101021")> _
        ANP_140101021

        <System.Xml.Serialization.XmlEnumAttribute("140101010")> _
        ANP_140101010

        <System.Xml.Serialization.XmlEnumAttribute("140101012")> _
        ANP_140101012

        <System.Xml.Serialization.XmlEnumAttribute("140101013")> _
        ANP_140101013

        ''' <summary>
        ''' 140101001, the lowest code of this family, lands in the middle of the run, with an
        ''' integer well above that of ANP_140101027 at 3.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("140101001")> _
        ANP_140101001

        <System.Xml.Serialization.XmlEnumAttribute("140101011")> _
        ANP_140101011

        <System.Xml.Serialization.XmlEnumAttribute("140101003")> _
        ANP_140101003

        <System.Xml.Serialization.XmlEnumAttribute("140101002")> _
        ANP_140101002

        <System.Xml.Serialization.XmlEnumAttribute("140101008")> _
        ANP_140101008

        <System.Xml.Serialization.XmlEnumAttribute("140101007")> _
        ANP_140101007

        <System.Xml.Serialization.XmlEnumAttribute("140101019")> _
        ANP_140101019

        <System.Xml.Serialization.XmlEnumAttribute("140101004")> _
        ANP_140101004

        <System.Xml.Serialization.XmlEnumAttribute("560101001")> _
        ANP_560101001

        ''' <summary>
        ''' 420105001 opens the 420 codes. The 4201010xx and 4201020xx codes that follow are the
        ''' ones repeated further down.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("420105001")> _
        ANP_420105001

        ''' <summary>
        ''' 420101005, 420101004, 420101003 and the 420102 codes here are each listed again further
        ''' down under names with extra digits. Those later members write the same text as these
        ''' first ones.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("420101005")> _
        ANP_420101005

        <System.Xml.Serialization.XmlEnumAttribute("420101004")> _
        ANP_420101004

        <System.Xml.Serialization.XmlEnumAttribute("420101003")> _
        ANP_420101003

        <System.Xml.Serialization.XmlEnumAttribute("420102006")> _
        ANP_420102006

        <System.Xml.Serialization.XmlEnumAttribute("420102005")> _
        ANP_420102005

        <System.Xml.Serialization.XmlEnumAttribute("420102004")> _
        ANP_420102004

        <System.Xml.Serialization.XmlEnumAttribute("420102003")> _
        ANP_420102003

        ''' <summary>
        ''' 420104001 has no repeat, unlike the 420101 and 420102 codes just above.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("420104001")> _
        ANP_420104001

        ''' <summary>
        ''' 820101033 and 820101034 are the last new 820101 codes. The 820101 members after them
        ''' repeat older codes.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101033")> _
        ANP_820101033

        <System.Xml.Serialization.XmlEnumAttribute("820101034")> _
        ANP_820101034

        ''' <summary>
        ''' Third member for code 820101011.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101011")> _
        ANP_8201010112

        ''' <summary>
        ''' Fourth member for code 820101003. All four write the same text.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101003")> _
        ANP_8201010033

        ''' <summary>
        ''' Shares code 820101028 with ANP_820101028.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101028")> _
        ANP_8201010281

        ''' <summary>
        ''' Shares code 820101029 with ANP_820101029.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101029")> _
        ANP_8201010291

        ''' <summary>
        ''' Third member for code 820101013.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101013")> _
        ANP_8201010132

        ''' <summary>
        ''' Third member for code 820101012.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("820101012")> _
        ANP_8201010122

        ''' <summary>
        ''' 420301003 precedes 420301001 and 420301002, which appear later in that order.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("420301003")> _
        ANP_420301003

        ''' <summary>
        ''' Shares code 420101005 with ANP_420101005.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("420101005")> _
        ANP_4201010051

        ''' <summary>
        ''' 420101002 and 420101001 each appear once, in descending order, between repeats of
        ''' 420101005 and 420101003.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("420101002")> _
        ANP_420101002

        <System.Xml.Serialization.XmlEnumAttribute("420101001")> _
        ANP_420101001

        ''' <summary>
        ''' Shares code 420101003 with ANP_420101003. A third member for it follows two entries
        ''' later.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("420101003")> _
        ANP_4201010031

        ''' <summary>
        ''' Shares code 420101004 with ANP_420101004.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("420101004")> _
        ANP_4201010041

        ''' <summary>
        ''' Third member for code 420101003. Its name ends in 2, not 1, because ANP_4201010031 is
        ''' already taken.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("420101003")> _
        ANP_4201010032

        ''' <summary>
        ''' Shares code 420201001 with ANP_420201001.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("420201001")> _
        ANP_4202010011

        ''' <summary>
        ''' 420201002 has one member, although its neighbours 420201001 and 420201003 each have two.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("420201002")> _
        ANP_420201002

        ''' <summary>
        ''' Shares code 420102005 with ANP_420102005.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("420102005")> _
        ANP_4201020051

        ''' <summary>
        ''' Shares code 420102004 with ANP_420102004.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("420102004")> _
        ANP_4201020041

        ''' <summary>
        ''' 420102002 and 420102001 each appear once, in descending order.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("420102002")> _
        ANP_420102002

        <System.Xml.Serialization.XmlEnumAttribute("420102001")> _
        ANP_420102001

        ''' <summary>
        ''' Shares code 420102003 with ANP_420102003.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("420102003")> _
        ANP_4201020031

        ''' <summary>
        ''' Third member for code 420102003, directly after the second. The two consecutive entries
        ''' write identical XML.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("420102003")> _
        ANP_4201020032

        ''' <summary>
        ''' 420202001 is a single member among repeated 420 codes.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("420202001")> _
        ANP_420202001

        <System.Xml.Serialization.XmlEnumAttribute("420301001")> _
        ANP_420301001

        ''' <summary>
        ''' Shares code 420102006 with ANP_420102006.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("420102006")> _
        ANP_4201020061

        ''' <summary>
        ''' 420103002, 001 and 003 take three consecutive integers out of code order.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("420103002")> _
        ANP_420103002

        <System.Xml.Serialization.XmlEnumAttribute("420103001")> _
        ANP_420103001

        <System.Xml.Serialization.XmlEnumAttribute("420103003")> _
        ANP_420103003

        ''' <summary>
        ''' 610601001, 610701001 and the 620 and 630 codes that follow each appear once, with no
        ''' siblings nearby.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("610601001")> _
        ANP_610601001

        <System.Xml.Serialization.XmlEnumAttribute("610701001")> _
        ANP_610701001

        <System.Xml.Serialization.XmlEnumAttribute("510301002")> _
        ANP_510301002

        <System.Xml.Serialization.XmlEnumAttribute("620601001")> _
        ANP_620601001

        <System.Xml.Serialization.XmlEnumAttribute("660101001")> _
        ANP_660101001

        <System.Xml.Serialization.XmlEnumAttribute("620401001")> _
        ANP_620401001

        <System.Xml.Serialization.XmlEnumAttribute("620301001")> _
        ANP_620301001

        <System.Xml.Serialization.XmlEnumAttribute("620201001")> _
        ANP_620201001

        <System.Xml.Serialization.XmlEnumAttribute("630101001")> _
        ANP_630101001

        ''' <summary>
        ''' 110202006 follows 110202001 to 005 and 007, which are listed earlier, and 110202008
        ''' comes in between.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110202006")> _
        ANP_110202006

        <System.Xml.Serialization.XmlEnumAttribute("110203093")> _
        ANP_110203093

        <System.Xml.Serialization.XmlEnumAttribute("110204035")> _
        ANP_110204035

        <System.Xml.Serialization.XmlEnumAttribute("110203049")> _
        ANP_110203049

        <System.Xml.Serialization.XmlEnumAttribute("110201044")> _
        ANP_110201044

        <System.Xml.Serialization.XmlEnumAttribute("110201045")> _
        ANP_110201045

        <System.Xml.Serialization.XmlEnumAttribute("110206012")> _
        ANP_110206012

        <System.Xml.Serialization.XmlEnumAttribute("120203003")> _
        ANP_120203003

        ''' <summary>
        ''' 320301001 and 320103002 sit far from the rest of the 320 codes.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("320301001")> _
        ANP_320301001

        <System.Xml.Serialization.XmlEnumAttribute("320103002")> _
        ANP_320103002

        <System.Xml.Serialization.XmlEnumAttribute("650101002")> _
        ANP_650101002

        <System.Xml.Serialization.XmlEnumAttribute("310102002")> _
        ANP_310102002

        <System.Xml.Serialization.XmlEnumAttribute("640401001")> _
        ANP_640401001

        ''' <summary>
        ''' 140101029 is the highest-numbered 140101 code here apart from 999, but it is not the
        ''' last one listed.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("140101029")> _
        ANP_140101029

        <System.Xml.Serialization.XmlEnumAttribute("740101003")> _
        ANP_740101003

        <System.Xml.Serialization.XmlEnumAttribute("810201002")> _
        ANP_810201002

        <System.Xml.Serialization.XmlEnumAttribute("530103001")> _
        ANP_530103001

        <System.Xml.Serialization.XmlEnumAttribute("340101003")> _
        ANP_340101003

        <System.Xml.Serialization.XmlEnumAttribute("430101003")> _
        ANP_430101003

        <System.Xml.Serialization.XmlEnumAttribute("560101003")> _
        ANP_560101003

        ''' <summary>
        ''' 210302001, the lowest of the 210302 codes, is listed after 004, 003 and 002.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("210302001")> _
        ANP_210302001

        <System.Xml.Serialization.XmlEnumAttribute("210204002")> _
        ANP_210204002

        <System.Xml.Serialization.XmlEnumAttribute("130201001")> _
        ANP_130201001

        <System.Xml.Serialization.XmlEnumAttribute("530104001")> _
        ANP_530104001

        ''' <summary>
        ''' 140101022 comes before 140101999 and 140101020, so even the tail of this family is out
        ''' of order.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("140101022")> _
        ANP_140101022

        ''' <summary>
        ''' Like 820101999, this code ending in 999 has no special handling in this type.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("140101999")> _
        ANP_140101999

        ''' <summary>
        ''' 610201004 follows the other 610201 codes by a long way.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("610201004")> _
        ANP_610201004

        <System.Xml.Serialization.XmlEnumAttribute("510301001")> _
        ANP_510301001

        <System.Xml.Serialization.XmlEnumAttribute("420301002")> _
        ANP_420301002

        <System.Xml.Serialization.XmlEnumAttribute("620601004")> _
        ANP_620601004

        <System.Xml.Serialization.XmlEnumAttribute("620505001")> _
        ANP_620505001

        <System.Xml.Serialization.XmlEnumAttribute("610501001")> _
        ANP_610501001

        <System.Xml.Serialization.XmlEnumAttribute("620101008")> _
        ANP_620101008

        <System.Xml.Serialization.XmlEnumAttribute("610101010")> _
        ANP_610101010

        <System.Xml.Serialization.XmlEnumAttribute("110208002")> _
        ANP_110208002

        <System.Xml.Serialization.XmlEnumAttribute("110110002")> _
        ANP_110110002

        <System.Xml.Serialization.XmlEnumAttribute("130202008")> _
        ANP_130202008

        ''' <summary>
        ''' 410103001 is listed before 410101001, 002 and 410102001, 002, which come later in code
        ''' order.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("410103001")> _
        ANP_410103001

        ''' <summary>
        ''' 610301002 and 610302001 come first. 610301001 appears later.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("610301002")> _
        ANP_610301002

        <System.Xml.Serialization.XmlEnumAttribute("610302001")> _
        ANP_610302001

        <System.Xml.Serialization.XmlEnumAttribute("330101007")> _
        ANP_330101007

        <System.Xml.Serialization.XmlEnumAttribute("330201009")> _
        ANP_330201009

        <System.Xml.Serialization.XmlEnumAttribute("730101001")> _
        ANP_730101001

        ''' <summary>
        ''' 110203050 and the 110101 codes around it continue families that began at the top of the
        ''' list.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110203050")> _
        ANP_110203050

        <System.Xml.Serialization.XmlEnumAttribute("110101028")> _
        ANP_110101028

        <System.Xml.Serialization.XmlEnumAttribute("110101049")> _
        ANP_110101049

        <System.Xml.Serialization.XmlEnumAttribute("110101029")> _
        ANP_110101029

        <System.Xml.Serialization.XmlEnumAttribute("110101030")> _
        ANP_110101030

        <System.Xml.Serialization.XmlEnumAttribute("110104007")> _
        ANP_110104007

        <System.Xml.Serialization.XmlEnumAttribute("110111001")> _
        ANP_110111001

        <System.Xml.Serialization.XmlEnumAttribute("120205006")> _
        ANP_120205006

        <System.Xml.Serialization.XmlEnumAttribute("110203051")> _
        ANP_110203051

        <System.Xml.Serialization.XmlEnumAttribute("110101050")> _
        ANP_110101050

        <System.Xml.Serialization.XmlEnumAttribute("110105028")> _
        ANP_110105028

        <System.Xml.Serialization.XmlEnumAttribute("110105016")> _
        ANP_110105016

        <System.Xml.Serialization.XmlEnumAttribute("110201046")> _
        ANP_110201046

        <System.Xml.Serialization.XmlEnumAttribute("110106007")> _
        ANP_110106007

        <System.Xml.Serialization.XmlEnumAttribute("110101031")> _
        ANP_110101031

        <System.Xml.Serialization.XmlEnumAttribute("110203082")> _
        ANP_110203082

        <System.Xml.Serialization.XmlEnumAttribute("610301001")> _
        ANP_610301001

        <System.Xml.Serialization.XmlEnumAttribute("110101032")> _
        ANP_110101032

        <System.Xml.Serialization.XmlEnumAttribute("110101047")> _
        ANP_110101047

        <System.Xml.Serialization.XmlEnumAttribute("110105021")> _
        ANP_110105021

        <System.Xml.Serialization.XmlEnumAttribute("110105010")> _
        ANP_110105010

        <System.Xml.Serialization.XmlEnumAttribute("620101003")> _
        ANP_620101003

        ''' <summary>
        ''' 210201001 to 003 run in code order in three consecutive integers.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("210201001")> _
        ANP_210201001

        <System.Xml.Serialization.XmlEnumAttribute("210201002")> _
        ANP_210201002

        <System.Xml.Serialization.XmlEnumAttribute("210201003")> _
        ANP_210201003

        <System.Xml.Serialization.XmlEnumAttribute("110105020")> _
        ANP_110105020

        <System.Xml.Serialization.XmlEnumAttribute("110105022")> _
        ANP_110105022

        <System.Xml.Serialization.XmlEnumAttribute("110205012")> _
        ANP_110205012

        <System.Xml.Serialization.XmlEnumAttribute("620601002")> _
        ANP_620601002

        <System.Xml.Serialization.XmlEnumAttribute("120206003")> _
        ANP_120206003

        <System.Xml.Serialization.XmlEnumAttribute("110204036")> _
        ANP_110204036

        <System.Xml.Serialization.XmlEnumAttribute("110204037")> _
        ANP_110204037

        <System.Xml.Serialization.XmlEnumAttribute("110204038")> _
        ANP_110204038

        ''' <summary>
        ''' 410101001, 002 and 410102001, 002 are in code order, four consecutive integers.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("410101001")> _
        ANP_410101001

        <System.Xml.Serialization.XmlEnumAttribute("410101002")> _
        ANP_410101002

        <System.Xml.Serialization.XmlEnumAttribute("410102001")> _
        ANP_410102001

        <System.Xml.Serialization.XmlEnumAttribute("410102002")> _
        ANP_410102002

        <System.Xml.Serialization.XmlEnumAttribute("110103014")> _
        ANP_110103014

        <System.Xml.Serialization.XmlEnumAttribute("110203052")> _
        ANP_110203052

        <System.Xml.Serialization.XmlEnumAttribute("330101005")> _
        ANP_330101005

        <System.Xml.Serialization.XmlEnumAttribute("330101006")> _
        ANP_330101006

        <System.Xml.Serialization.XmlEnumAttribute("110205029")> _
        ANP_110205029

        <System.Xml.Serialization.XmlEnumAttribute("110203053")> _
        ANP_110203053

        <System.Xml.Serialization.XmlEnumAttribute("120204008")> _
        ANP_120204008

        <System.Xml.Serialization.XmlEnumAttribute("110203054")> _
        ANP_110203054

        <System.Xml.Serialization.XmlEnumAttribute("110204039")> _
        ANP_110204039

        <System.Xml.Serialization.XmlEnumAttribute("110201047")> _
        ANP_110201047

        <System.Xml.Serialization.XmlEnumAttribute("110201048")> _
        ANP_110201048

        <System.Xml.Serialization.XmlEnumAttribute("110103011")> _
        ANP_110103011

        <System.Xml.Serialization.XmlEnumAttribute("340101001")> _
        ANP_340101001

        ''' <summary>
        ''' 550101001 is followed by 005, 002, 003 and 004, so the code ending in 005 gets the
        ''' second integer of the group.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("550101001")> _
        ANP_550101001

        <System.Xml.Serialization.XmlEnumAttribute("550101005")> _
        ANP_550101005

        <System.Xml.Serialization.XmlEnumAttribute("550101002")> _
        ANP_550101002

        <System.Xml.Serialization.XmlEnumAttribute("550101003")> _
        ANP_550101003

        <System.Xml.Serialization.XmlEnumAttribute("550101004")> _
        ANP_550101004

        <System.Xml.Serialization.XmlEnumAttribute("130202007")> _
        ANP_130202007

        <System.Xml.Serialization.XmlEnumAttribute("110105011")> _
        ANP_110105011

        <System.Xml.Serialization.XmlEnumAttribute("110201049")> _
        ANP_110201049

        ''' <summary>
        ''' 110101048, 033, 040, 045 and 041 take consecutive integers with no relation to their
        ''' code order.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110101048")> _
        ANP_110101048

        <System.Xml.Serialization.XmlEnumAttribute("110101033")> _
        ANP_110101033

        <System.Xml.Serialization.XmlEnumAttribute("110101040")> _
        ANP_110101040

        <System.Xml.Serialization.XmlEnumAttribute("110101045")> _
        ANP_110101045

        <System.Xml.Serialization.XmlEnumAttribute("110101041")> _
        ANP_110101041

        <System.Xml.Serialization.XmlEnumAttribute("110204040")> _
        ANP_110204040

        <System.Xml.Serialization.XmlEnumAttribute("110105019")> _
        ANP_110105019

        <System.Xml.Serialization.XmlEnumAttribute("110204041")> _
        ANP_110204041

        <System.Xml.Serialization.XmlEnumAttribute("110105024")> _
        ANP_110105024

        <System.Xml.Serialization.XmlEnumAttribute("110203070")> _
        ANP_110203070

        <System.Xml.Serialization.XmlEnumAttribute("110203055")> _
        ANP_110203055

        <System.Xml.Serialization.XmlEnumAttribute("110204042")> _
        ANP_110204042

        <System.Xml.Serialization.XmlEnumAttribute("110203075")> _
        ANP_110203075

        <System.Xml.Serialization.XmlEnumAttribute("110201050")> _
        ANP_110201050

        <System.Xml.Serialization.XmlEnumAttribute("110201051")> _
        ANP_110201051

        <System.Xml.Serialization.XmlEnumAttribute("110201052")> _
        ANP_110201052

        <System.Xml.Serialization.XmlEnumAttribute("110201053")> _
        ANP_110201053

        <System.Xml.Serialization.XmlEnumAttribute("120201002")> _
        ANP_120201002

        <System.Xml.Serialization.XmlEnumAttribute("110105029")> _
        ANP_110105029

        <System.Xml.Serialization.XmlEnumAttribute("110203056")> _
        ANP_110203056

        <System.Xml.Serialization.XmlEnumAttribute("110204043")> _
        ANP_110204043

        <System.Xml.Serialization.XmlEnumAttribute("110203090")> _
        ANP_110203090

        <System.Xml.Serialization.XmlEnumAttribute("140101020")> _
        ANP_140101020

        <System.Xml.Serialization.XmlEnumAttribute("110103018")> _
        ANP_110103018

        <System.Xml.Serialization.XmlEnumAttribute("110106004")> _
        ANP_110106004

        <System.Xml.Serialization.XmlEnumAttribute("110106005")> _
        ANP_110106005

        <System.Xml.Serialization.XmlEnumAttribute("110106006")> _
        ANP_110106006

        <System.Xml.Serialization.XmlEnumAttribute("110205028")> _
        ANP_110205028

        <System.Xml.Serialization.XmlEnumAttribute("110105012")> _
        ANP_110105012

        <System.Xml.Serialization.XmlEnumAttribute("120204005")> _
        ANP_120204005

        <System.Xml.Serialization.XmlEnumAttribute("110205013")> _
        ANP_110205013

        <System.Xml.Serialization.XmlEnumAttribute("110201054")> _
        ANP_110201054

        <System.Xml.Serialization.XmlEnumAttribute("110101044")> _
        ANP_110101044

        <System.Xml.Serialization.XmlEnumAttribute("110204044")> _
        ANP_110204044

        <System.Xml.Serialization.XmlEnumAttribute("110203057")> _
        ANP_110203057

        <System.Xml.Serialization.XmlEnumAttribute("110203058")> _
        ANP_110203058

        <System.Xml.Serialization.XmlEnumAttribute("120206002")> _
        ANP_120206002

        <System.Xml.Serialization.XmlEnumAttribute("120206004")> _
        ANP_120206004

        <System.Xml.Serialization.XmlEnumAttribute("330201008")> _
        ANP_330201008

        <System.Xml.Serialization.XmlEnumAttribute("330101004")> _
        ANP_330101004

        <System.Xml.Serialization.XmlEnumAttribute("110204045")> _
        ANP_110204045

        <System.Xml.Serialization.XmlEnumAttribute("110204046")> _
        ANP_110204046

        <System.Xml.Serialization.XmlEnumAttribute("110201063")> _
        ANP_110201063

        <System.Xml.Serialization.XmlEnumAttribute("110206013")> _
        ANP_110206013

        <System.Xml.Serialization.XmlEnumAttribute("110203059")> _
        ANP_110203059

        <System.Xml.Serialization.XmlEnumAttribute("110203060")> _
        ANP_110203060

        ''' <summary>
        ''' 610101001 and 610401001 repeat the pairing seen earlier for 002 to 004.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("610101001")> _
        ANP_610101001

        <System.Xml.Serialization.XmlEnumAttribute("610401001")> _
        ANP_610401001

        ''' <summary>
        ''' 110206015 precedes 110206014, and 110205015 precedes 110205014 a few members later.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110206015")> _
        ANP_110206015

        <System.Xml.Serialization.XmlEnumAttribute("110206014")> _
        ANP_110206014

        <System.Xml.Serialization.XmlEnumAttribute("110204052")> _
        ANP_110204052

        <System.Xml.Serialization.XmlEnumAttribute("110205015")> _
        ANP_110205015

        <System.Xml.Serialization.XmlEnumAttribute("110205014")> _
        ANP_110205014

        <System.Xml.Serialization.XmlEnumAttribute("110204047")> _
        ANP_110204047

        <System.Xml.Serialization.XmlEnumAttribute("110205016")> _
        ANP_110205016

        <System.Xml.Serialization.XmlEnumAttribute("110203061")> _
        ANP_110203061

        <System.Xml.Serialization.XmlEnumAttribute("110205017")> _
        ANP_110205017

        <System.Xml.Serialization.XmlEnumAttribute("110106009")> _
        ANP_110106009

        <System.Xml.Serialization.XmlEnumAttribute("110203062")> _
        ANP_110203062

        <System.Xml.Serialization.XmlEnumAttribute("110206016")> _
        ANP_110206016

        <System.Xml.Serialization.XmlEnumAttribute("120205007")> _
        ANP_120205007

        <System.Xml.Serialization.XmlEnumAttribute("120201003")> _
        ANP_120201003

        <System.Xml.Serialization.XmlEnumAttribute("620101006")> _
        ANP_620101006

        <System.Xml.Serialization.XmlEnumAttribute("120205008")> _
        ANP_120205008

        <System.Xml.Serialization.XmlEnumAttribute("120204006")> _
        ANP_120204006

        <System.Xml.Serialization.XmlEnumAttribute("110201055")> _
        ANP_110201055

        <System.Xml.Serialization.XmlEnumAttribute("110201056")> _
        ANP_110201056

        <System.Xml.Serialization.XmlEnumAttribute("110201057")> _
        ANP_110201057

        <System.Xml.Serialization.XmlEnumAttribute("110103016")> _
        ANP_110103016

        <System.Xml.Serialization.XmlEnumAttribute("110205018")> _
        ANP_110205018

        <System.Xml.Serialization.XmlEnumAttribute("110107005")> _
        ANP_110107005

        <System.Xml.Serialization.XmlEnumAttribute("330201002")> _
        ANP_330201002

        <System.Xml.Serialization.XmlEnumAttribute("620504001")> _
        ANP_620504001

        <System.Xml.Serialization.XmlEnumAttribute("620503001")> _
        ANP_620503001

        <System.Xml.Serialization.XmlEnumAttribute("110101034")> _
        ANP_110101034

        <System.Xml.Serialization.XmlEnumAttribute("110107004")> _
        ANP_110107004

        <System.Xml.Serialization.XmlEnumAttribute("610101007")> _
        ANP_610101007

        <System.Xml.Serialization.XmlEnumAttribute("610101008")> _
        ANP_610101008

        <System.Xml.Serialization.XmlEnumAttribute("110105014")> _
        ANP_110105014

        <System.Xml.Serialization.XmlEnumAttribute("110205019")> _
        ANP_110205019

        <System.Xml.Serialization.XmlEnumAttribute("110103012")> _
        ANP_110103012

        <System.Xml.Serialization.XmlEnumAttribute("110203063")> _
        ANP_110203063

        <System.Xml.Serialization.XmlEnumAttribute("120204007")> _
        ANP_120204007

        <System.Xml.Serialization.XmlEnumAttribute("110204048")> _
        ANP_110204048

        <System.Xml.Serialization.XmlEnumAttribute("110105013")> _
        ANP_110105013

        <System.Xml.Serialization.XmlEnumAttribute("110204049")> _
        ANP_110204049

        <System.Xml.Serialization.XmlEnumAttribute("110206017")> _
        ANP_110206017

        <System.Xml.Serialization.XmlEnumAttribute("110109001")> _
        ANP_110109001

        <System.Xml.Serialization.XmlEnumAttribute("110107006")> _
        ANP_110107006

        ''' <summary>
        ''' 110201059 precedes 110201058.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110201059")> _
        ANP_110201059

        <System.Xml.Serialization.XmlEnumAttribute("110201058")> _
        ANP_110201058

        <System.Xml.Serialization.XmlEnumAttribute("640301001")> _
        ANP_640301001

        ''' <summary>
        ''' 110101035 to 037 take three consecutive integers in code order.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110101035")> _
        ANP_110101035

        <System.Xml.Serialization.XmlEnumAttribute("110101036")> _
        ANP_110101036

        <System.Xml.Serialization.XmlEnumAttribute("110101037")> _
        ANP_110101037

        <System.Xml.Serialization.XmlEnumAttribute("110205020")> _
        ANP_110205020

        <System.Xml.Serialization.XmlEnumAttribute("120207005")> _
        ANP_120207005

        <System.Xml.Serialization.XmlEnumAttribute("110206018")> _
        ANP_110206018

        <System.Xml.Serialization.XmlEnumAttribute("110108006")> _
        ANP_110108006

        <System.Xml.Serialization.XmlEnumAttribute("110203076")> _
        ANP_110203076

        <System.Xml.Serialization.XmlEnumAttribute("110205021")> _
        ANP_110205021

        <System.Xml.Serialization.XmlEnumAttribute("330201003")> _
        ANP_330201003

        <System.Xml.Serialization.XmlEnumAttribute("130101001")> _
        ANP_130101001

        <System.Xml.Serialization.XmlEnumAttribute("110201060")> _
        ANP_110201060

        ''' <summary>
        ''' 110203071, 065, 064, 066, 067 and 068 are mixed with 110204050 and 110201061. 064 and
        ''' 065 take their integers in reverse order.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110203071")> _
        ANP_110203071

        <System.Xml.Serialization.XmlEnumAttribute("110203065")> _
        ANP_110203065

        <System.Xml.Serialization.XmlEnumAttribute("110203064")> _
        ANP_110203064

        <System.Xml.Serialization.XmlEnumAttribute("110204050")> _
        ANP_110204050

        <System.Xml.Serialization.XmlEnumAttribute("110203066")> _
        ANP_110203066

        <System.Xml.Serialization.XmlEnumAttribute("110203067")> _
        ANP_110203067

        <System.Xml.Serialization.XmlEnumAttribute("110201061")> _
        ANP_110201061

        <System.Xml.Serialization.XmlEnumAttribute("110203068")> _
        ANP_110203068

        ''' <summary>
        ''' 110105026 is the second-to-last member. A member appended after ANP_110106008 would
        ''' follow it without changing its integer.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110105026")> _
        ANP_110105026

        ''' <summary>
        ''' Being last, this member has the highest integer value. A new code appended after it
        ''' leaves every existing integer unchanged, which is the only place a member can be added
        ''' without renumbering the others.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("110106008")> _
        ANP_110106008

    End Enum

End Namespace
