' Maps each code in this list between its XML text and an enum member, using XmlSerializer, which
' matches a member by its XmlEnum text and never by its name or integer. Each code comes in two
' spellings: a dotted "GG.II" form in the ListServ_ members and a plain digit form in the Versao2_
' members. Each spelling is a separate member with its own integer, so reading "04.12" gives
' ListServ_0412 (412) and reading "412" gives Versao2_412 (9412). Values read from the two
' spellings therefore compare unequal, and writing a value back repeats the spelling it was read
' from. The Serializable attribute allows formatters that store the underlying integer instead of
' the text, so renumbering a member changes such stored data even though the XML stays the same.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar
    ''' <summary>
    ''' Each member carries its XML text in XmlEnum, so the serializer writes and reads that string,
    ''' never the member name or the integer. Renaming a member leaves the XML unchanged, but
    ''' editing an XmlEnum string changes what is written and what is accepted on reading. Text with
    ''' no matching XmlEnum, such as "1.01" without the leading zero, makes deserialization fail.
    ''' The default value 0 is not a member, so a field left unset has no XML text and cannot be
    ''' serialized.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408"),
     System.SerializableAttribute(),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"),
     System.Runtime.InteropServices.ComVisible(False)>
    Public Enum TCListServ
        ''' <summary>
        ''' Dotted codes map to group * 100 + item, for example "04.12" gives 4 * 100 + 12 = 412 and
        ''' "17.25" gives 1725. Both parts keep two digits in the text, so the leading zero of the
        ''' group belongs to the string and is dropped only in the integer.
        ''' </summary>
        <XmlEnum("01.01")> ListServ_0101 = 101
        ''' <summary>
        ''' Lookups go by text or by value and never by position, so the order of members has no
        ''' effect on mapping. Keeping them in ascending integer order makes the gaps noted below
        ''' easy to see.
        ''' </summary>
        <XmlEnum("01.02")> ListServ_0102 = 102
        <XmlEnum("01.03")> ListServ_0103 = 103
        <XmlEnum("01.04")> ListServ_0104 = 104
        <XmlEnum("01.05")> ListServ_0105 = 105
        <XmlEnum("01.06")> ListServ_0106 = 106
        <XmlEnum("01.07")> ListServ_0107 = 107
        <XmlEnum("01.08")> ListServ_0108 = 108
        ''' <summary>
        ''' Group 02 has a single item, so its only member is 201 and the next member jumps to group
        ''' 03.
        ''' </summary>
        <XmlEnum("02.01")> ListServ_0201 = 201
        ''' <summary>
        ''' Item 03.01 is not in either set, so the dotted list for group 03 starts at 03.02 and the
        ''' plain list at 302. Reading "03.01" or "301" fails.
        ''' </summary>
        <XmlEnum("03.02")> ListServ_0302 = 302
        <XmlEnum("03.03")> ListServ_0303 = 303
        <XmlEnum("03.04")> ListServ_0304 = 304
        <XmlEnum("03.05")> ListServ_0305 = 305
        ''' <summary>
        ''' Group 04 runs from 04.01 to 04.23 with no gaps, giving the integers 401 to 423.
        ''' </summary>
        <XmlEnum("04.01")> ListServ_0401 = 401
        <XmlEnum("04.02")> ListServ_0402 = 402
        <XmlEnum("04.03")> ListServ_0403 = 403
        <XmlEnum("04.04")> ListServ_0404 = 404
        <XmlEnum("04.05")> ListServ_0405 = 405
        <XmlEnum("04.06")> ListServ_0406 = 406
        <XmlEnum("04.07")> ListServ_0407 = 407
        <XmlEnum("04.08")> ListServ_0408 = 408
        <XmlEnum("04.09")> ListServ_0409 = 409
        ''' <summary>
        ''' An item part above 09 still fits into the last two digits: "04.10" gives 4 * 100 + 10 =
        ''' 410. The group * 100 + item rule stays unique only while items stay below 100. A
        ''' hypothetical "01.101" would give 100 + 101 = 201 and collide with ListServ_0201.
        ''' </summary>
        <XmlEnum("04.10")> ListServ_0410 = 410
        <XmlEnum("04.11")> ListServ_0411 = 411
        <XmlEnum("04.12")> ListServ_0412 = 412
        <XmlEnum("04.13")> ListServ_0413 = 413
        <XmlEnum("04.14")> ListServ_0414 = 414
        <XmlEnum("04.15")> ListServ_0415 = 415
        <XmlEnum("04.16")> ListServ_0416 = 416
        <XmlEnum("04.17")> ListServ_0417 = 417
        <XmlEnum("04.18")> ListServ_0418 = 418
        <XmlEnum("04.19")> ListServ_0419 = 419
        <XmlEnum("04.20")> ListServ_0420 = 420
        <XmlEnum("04.21")> ListServ_0421 = 421
        <XmlEnum("04.22")> ListServ_0422 = 422
        <XmlEnum("04.23")> ListServ_0423 = 423
        ''' <summary>
        ''' Group 05 runs from 05.01 to 05.09 and group 06 from 06.01 to 06.05, each with no gaps.
        ''' </summary>
        <XmlEnum("05.01")> ListServ_0501 = 501
        <XmlEnum("05.02")> ListServ_0502 = 502
        <XmlEnum("05.03")> ListServ_0503 = 503
        <XmlEnum("05.04")> ListServ_0504 = 504
        <XmlEnum("05.05")> ListServ_0505 = 505
        <XmlEnum("05.06")> ListServ_0506 = 506
        <XmlEnum("05.07")> ListServ_0507 = 507
        <XmlEnum("05.08")> ListServ_0508 = 508
        <XmlEnum("05.09")> ListServ_0509 = 509
        <XmlEnum("06.01")> ListServ_0601 = 601
        <XmlEnum("06.02")> ListServ_0602 = 602
        <XmlEnum("06.03")> ListServ_0603 = 603
        <XmlEnum("06.04")> ListServ_0604 = 604
        <XmlEnum("06.05")> ListServ_0605 = 605
        ''' <summary>
        ''' Group 07 is the one with a gap in the middle instead of at the start, explained at 07.16
        ''' below.
        ''' </summary>
        <XmlEnum("07.01")> ListServ_0701 = 701
        <XmlEnum("07.02")> ListServ_0702 = 702
        <XmlEnum("07.03")> ListServ_0703 = 703
        <XmlEnum("07.04")> ListServ_0704 = 704
        <XmlEnum("07.05")> ListServ_0705 = 705
        <XmlEnum("07.06")> ListServ_0706 = 706
        <XmlEnum("07.07")> ListServ_0707 = 707
        <XmlEnum("07.08")> ListServ_0708 = 708
        <XmlEnum("07.09")> ListServ_0709 = 709
        <XmlEnum("07.10")> ListServ_0710 = 710
        <XmlEnum("07.11")> ListServ_0711 = 711
        <XmlEnum("07.12")> ListServ_0712 = 712
        <XmlEnum("07.13")> ListServ_0713 = 713
        ''' <summary>
        ''' Items 07.14 and 07.15 are not in either set, so 713 is followed by 716 in both the
        ''' dotted and the plain lists.
        ''' </summary>
        <XmlEnum("07.16")> ListServ_0716 = 716
        <XmlEnum("07.17")> ListServ_0717 = 717
        <XmlEnum("07.18")> ListServ_0718 = 718
        <XmlEnum("07.19")> ListServ_0719 = 719
        <XmlEnum("07.20")> ListServ_0720 = 720
        <XmlEnum("07.21")> ListServ_0721 = 721
        <XmlEnum("07.22")> ListServ_0722 = 722
        ''' <summary>
        ''' Group 08 has two items, and group 09 below has three.
        ''' </summary>
        <XmlEnum("08.01")> ListServ_0801 = 801
        <XmlEnum("08.02")> ListServ_0802 = 802
        <XmlEnum("09.01")> ListServ_0901 = 901
        <XmlEnum("09.02")> ListServ_0902 = 902
        <XmlEnum("09.03")> ListServ_0903 = 903
        ''' <summary>
        ''' From group 10 on, the group part has two nonzero digits, so the integer has four digits:
        ''' "10.01" gives 10 * 100 + 1 = 1001. The number in each member name still matches its
        ''' integer.
        ''' </summary>
        <XmlEnum("10.01")> ListServ_1001 = 1001
        <XmlEnum("10.02")> ListServ_1002 = 1002
        <XmlEnum("10.03")> ListServ_1003 = 1003
        <XmlEnum("10.04")> ListServ_1004 = 1004
        <XmlEnum("10.05")> ListServ_1005 = 1005
        <XmlEnum("10.06")> ListServ_1006 = 1006
        <XmlEnum("10.07")> ListServ_1007 = 1007
        <XmlEnum("10.08")> ListServ_1008 = 1008
        <XmlEnum("10.09")> ListServ_1009 = 1009
        <XmlEnum("10.10")> ListServ_1010 = 1010
        ''' <summary>
        ''' Group 11 has four items, 1101 to 1104.
        ''' </summary>
        <XmlEnum("11.01")> ListServ_1101 = 1101
        <XmlEnum("11.02")> ListServ_1102 = 1102
        <XmlEnum("11.03")> ListServ_1103 = 1103
        <XmlEnum("11.04")> ListServ_1104 = 1104
        ''' <summary>
        ''' Group 12 runs from 12.01 to 12.17 with no gaps.
        ''' </summary>
        <XmlEnum("12.01")> ListServ_1201 = 1201
        <XmlEnum("12.02")> ListServ_1202 = 1202
        <XmlEnum("12.03")> ListServ_1203 = 1203
        <XmlEnum("12.04")> ListServ_1204 = 1204
        <XmlEnum("12.05")> ListServ_1205 = 1205
        <XmlEnum("12.06")> ListServ_1206 = 1206
        <XmlEnum("12.07")> ListServ_1207 = 1207
        <XmlEnum("12.08")> ListServ_1208 = 1208
        <XmlEnum("12.09")> ListServ_1209 = 1209
        <XmlEnum("12.10")> ListServ_1210 = 1210
        <XmlEnum("12.11")> ListServ_1211 = 1211
        <XmlEnum("12.12")> ListServ_1212 = 1212
        <XmlEnum("12.13")> ListServ_1213 = 1213
        <XmlEnum("12.14")> ListServ_1214 = 1214
        <XmlEnum("12.15")> ListServ_1215 = 1215
        <XmlEnum("12.16")> ListServ_1216 = 1216
        <XmlEnum("12.17")> ListServ_1217 = 1217
        ''' <summary>
        ''' Item 13.01 is not in either set, so group 13 starts at 13.02 here and at 1302 in the
        ''' plain list.
        ''' </summary>
        <XmlEnum("13.02")> ListServ_1302 = 1302
        <XmlEnum("13.03")> ListServ_1303 = 1303
        <XmlEnum("13.04")> ListServ_1304 = 1304
        <XmlEnum("13.05")> ListServ_1305 = 1305
        ''' <summary>
        ''' Group 14 runs from 14.01 to 14.13, and group 15 below runs from 15.01 to 15.18.
        ''' </summary>
        <XmlEnum("14.01")> ListServ_1401 = 1401
        <XmlEnum("14.02")> ListServ_1402 = 1402
        <XmlEnum("14.03")> ListServ_1403 = 1403
        <XmlEnum("14.04")> ListServ_1404 = 1404
        <XmlEnum("14.05")> ListServ_1405 = 1405
        <XmlEnum("14.06")> ListServ_1406 = 1406
        <XmlEnum("14.07")> ListServ_1407 = 1407
        <XmlEnum("14.08")> ListServ_1408 = 1408
        <XmlEnum("14.09")> ListServ_1409 = 1409
        <XmlEnum("14.10")> ListServ_1410 = 1410
        <XmlEnum("14.11")> ListServ_1411 = 1411
        <XmlEnum("14.12")> ListServ_1412 = 1412
        <XmlEnum("14.13")> ListServ_1413 = 1413
        <XmlEnum("15.01")> ListServ_1501 = 1501
        <XmlEnum("15.02")> ListServ_1502 = 1502
        <XmlEnum("15.03")> ListServ_1503 = 1503
        <XmlEnum("15.04")> ListServ_1504 = 1504
        <XmlEnum("15.05")> ListServ_1505 = 1505
        <XmlEnum("15.06")> ListServ_1506 = 1506
        <XmlEnum("15.07")> ListServ_1507 = 1507
        <XmlEnum("15.08")> ListServ_1508 = 1508
        <XmlEnum("15.09")> ListServ_1509 = 1509
        <XmlEnum("15.10")> ListServ_1510 = 1510
        <XmlEnum("15.11")> ListServ_1511 = 1511
        <XmlEnum("15.12")> ListServ_1512 = 1512
        <XmlEnum("15.13")> ListServ_1513 = 1513
        <XmlEnum("15.14")> ListServ_1514 = 1514
        <XmlEnum("15.15")> ListServ_1515 = 1515
        <XmlEnum("15.16")> ListServ_1516 = 1516
        <XmlEnum("15.17")> ListServ_1517 = 1517
        <XmlEnum("15.18")> ListServ_1518 = 1518
        ''' <summary>
        ''' Group 16 has one item. The dotted set then goes straight on to group 17.
        ''' </summary>
        <XmlEnum("16.01")> ListServ_1601 = 1601
        <XmlEnum("17.01")> ListServ_1701 = 1701
        <XmlEnum("17.02")> ListServ_1702 = 1702
        <XmlEnum("17.03")> ListServ_1703 = 1703
        <XmlEnum("17.04")> ListServ_1704 = 1704
        <XmlEnum("17.05")> ListServ_1705 = 1705
        <XmlEnum("17.06")> ListServ_1706 = 1706
        ''' <summary>
        ''' Item 17.07 is not in either set, so 1706 is followed by 1708 in both lists.
        ''' </summary>
        <XmlEnum("17.08")> ListServ_1708 = 1708
        ''' <summary>
        ''' Group 17 resumes at 17.08 and ends at 17.25, the last item of the dotted set that has
        ''' more than one member in its group.
        ''' </summary>
        <XmlEnum("17.09")> ListServ_1709 = 1709
        <XmlEnum("17.10")> ListServ_1710 = 1710
        <XmlEnum("17.11")> ListServ_1711 = 1711
        <XmlEnum("17.12")> ListServ_1712 = 1712
        <XmlEnum("17.13")> ListServ_1713 = 1713
        <XmlEnum("17.14")> ListServ_1714 = 1714
        <XmlEnum("17.15")> ListServ_1715 = 1715
        <XmlEnum("17.16")> ListServ_1716 = 1716
        <XmlEnum("17.17")> ListServ_1717 = 1717
        <XmlEnum("17.18")> ListServ_1718 = 1718
        <XmlEnum("17.19")> ListServ_1719 = 1719
        <XmlEnum("17.20")> ListServ_1720 = 1720
        <XmlEnum("17.21")> ListServ_1721 = 1721
        <XmlEnum("17.22")> ListServ_1722 = 1722
        <XmlEnum("17.23")> ListServ_1723 = 1723
        <XmlEnum("17.24")> ListServ_1724 = 1724
        ''' <summary>
        ''' 17.25 gives 1725. Unlike the rest of group 17, it has no plain-number partner, as noted
        ''' at the jump to 1801 in the plain set.
        ''' </summary>
        <XmlEnum("17.25")> ListServ_1725 = 1725
        ''' <summary>
        ''' From group 18 to group 40, each group has only item 01, except groups 20 and 25.
        ''' </summary>
        <XmlEnum("18.01")> ListServ_1801 = 1801
        <XmlEnum("19.01")> ListServ_1901 = 1901
        ''' <summary>
        ''' Group 20 has three items, 2001 to 2003.
        ''' </summary>
        <XmlEnum("20.01")> ListServ_2001 = 2001
        <XmlEnum("20.02")> ListServ_2002 = 2002
        <XmlEnum("20.03")> ListServ_2003 = 2003
        <XmlEnum("21.01")> ListServ_2101 = 2101
        <XmlEnum("22.01")> ListServ_2201 = 2201
        <XmlEnum("23.01")> ListServ_2301 = 2301
        <XmlEnum("24.01")> ListServ_2401 = 2401
        ''' <summary>
        ''' Group 25 has four items, 2501 to 2504.
        ''' </summary>
        <XmlEnum("25.01")> ListServ_2501 = 2501
        <XmlEnum("25.02")> ListServ_2502 = 2502
        <XmlEnum("25.03")> ListServ_2503 = 2503
        <XmlEnum("25.04")> ListServ_2504 = 2504
        <XmlEnum("26.01")> ListServ_2601 = 2601
        <XmlEnum("27.01")> ListServ_2701 = 2701
        <XmlEnum("28.01")> ListServ_2801 = 2801
        <XmlEnum("29.01")> ListServ_2901 = 2901
        <XmlEnum("30.01")> ListServ_3001 = 3001
        <XmlEnum("31.01")> ListServ_3101 = 3101
        <XmlEnum("32.01")> ListServ_3201 = 3201
        <XmlEnum("33.01")> ListServ_3301 = 3301
        <XmlEnum("34.01")> ListServ_3401 = 3401
        <XmlEnum("35.01")> ListServ_3501 = 3501
        <XmlEnum("36.01")> ListServ_3601 = 3601
        <XmlEnum("37.01")> ListServ_3701 = 3701
        <XmlEnum("38.01")> ListServ_3801 = 3801
        <XmlEnum("39.01")> ListServ_3901 = 3901
        ''' <summary>
        ''' "40.01" gives 4001, the largest integer in the dotted set. Every plain-number member is
        ''' above it, so the two sets never overlap.
        ''' </summary>
        <XmlEnum("40.01")> ListServ_4001 = 4001
        ''' <summary>
        ''' The plain-number set starts here. Its integers are the code digits with a leading 9
        ''' ("101" gives 9101, "1001" gives 91001). That keeps them apart from the dotted set, where
        ''' "01.01" is already 101. If two members shared an integer, they would be the same value
        ''' at run time, and the serializer could not tell which text to write.
        ''' </summary>
        <XmlEnum("101")> Versao2_101 = 9101
        ''' <summary>
        ''' Plain text has no dot and no leading zero, so "101" is accepted and "0101" or "01.01"
        ''' does not match this member. Each text must match an XmlEnum string exactly.
        ''' </summary>
        <XmlEnum("102")> Versao2_102 = 9102
        <XmlEnum("103")> Versao2_103 = 9103
        <XmlEnum("104")> Versao2_104 = 9104
        <XmlEnum("105")> Versao2_105 = 9105
        <XmlEnum("106")> Versao2_106 = 9106
        <XmlEnum("107")> Versao2_107 = 9107
        <XmlEnum("108")> Versao2_108 = 9108
        ''' <summary>
        ''' The text "201" maps to Versao2_201 (9201), not to ListServ_0201, whose integer happens
        ''' to be 201. Text and integer are separate keys, so converting the string "201" to an
        ''' integer and casting it to this enum gives the dotted member.
        ''' </summary>
        <XmlEnum("201")> Versao2_201 = 9201
        ''' <summary>
        ''' The plain set skips 301, like the dotted set skips 03.01, so the two sets keep the same
        ''' gaps group by group.
        ''' </summary>
        <XmlEnum("302")> Versao2_302 = 9302
        <XmlEnum("303")> Versao2_303 = 9303
        <XmlEnum("304")> Versao2_304 = 9304
        <XmlEnum("305")> Versao2_305 = 9305
        ''' <summary>
        ''' Plain group 04 matches dotted group 04 item for item, 401 to 423, each 9000 above its
        ''' dotted partner: 412 pairs with 9412.
        ''' </summary>
        <XmlEnum("401")> Versao2_401 = 9401
        <XmlEnum("402")> Versao2_402 = 9402
        <XmlEnum("403")> Versao2_403 = 9403
        <XmlEnum("404")> Versao2_404 = 9404
        <XmlEnum("405")> Versao2_405 = 9405
        <XmlEnum("406")> Versao2_406 = 9406
        <XmlEnum("407")> Versao2_407 = 9407
        <XmlEnum("408")> Versao2_408 = 9408
        <XmlEnum("409")> Versao2_409 = 9409
        <XmlEnum("410")> Versao2_410 = 9410
        <XmlEnum("411")> Versao2_411 = 9411
        <XmlEnum("412")> Versao2_412 = 9412
        <XmlEnum("413")> Versao2_413 = 9413
        <XmlEnum("414")> Versao2_414 = 9414
        <XmlEnum("415")> Versao2_415 = 9415
        <XmlEnum("416")> Versao2_416 = 9416
        <XmlEnum("417")> Versao2_417 = 9417
        <XmlEnum("418")> Versao2_418 = 9418
        <XmlEnum("419")> Versao2_419 = 9419
        <XmlEnum("420")> Versao2_420 = 9420
        <XmlEnum("421")> Versao2_421 = 9421
        <XmlEnum("422")> Versao2_422 = 9422
        <XmlEnum("423")> Versao2_423 = 9423
        ''' <summary>
        ''' Groups 05 and 06 repeat the dotted ranges, 501 to 509 and 601 to 605.
        ''' </summary>
        <XmlEnum("501")> Versao2_501 = 9501
        <XmlEnum("502")> Versao2_502 = 9502
        <XmlEnum("503")> Versao2_503 = 9503
        <XmlEnum("504")> Versao2_504 = 9504
        <XmlEnum("505")> Versao2_505 = 9505
        <XmlEnum("506")> Versao2_506 = 9506
        <XmlEnum("507")> Versao2_507 = 9507
        <XmlEnum("508")> Versao2_508 = 9508
        <XmlEnum("509")> Versao2_509 = 9509
        <XmlEnum("601")> Versao2_601 = 9601
        <XmlEnum("602")> Versao2_602 = 9602
        <XmlEnum("603")> Versao2_603 = 9603
        <XmlEnum("604")> Versao2_604 = 9604
        <XmlEnum("605")> Versao2_605 = 9605
        ''' <summary>
        ''' Plain group 07 has the same gap as the dotted group, covered at 716 below.
        ''' </summary>
        <XmlEnum("701")> Versao2_701 = 9701
        <XmlEnum("702")> Versao2_702 = 9702
        <XmlEnum("703")> Versao2_703 = 9703
        <XmlEnum("704")> Versao2_704 = 9704
        <XmlEnum("705")> Versao2_705 = 9705
        <XmlEnum("706")> Versao2_706 = 9706
        <XmlEnum("707")> Versao2_707 = 9707
        <XmlEnum("708")> Versao2_708 = 9708
        <XmlEnum("709")> Versao2_709 = 9709
        <XmlEnum("710")> Versao2_710 = 9710
        <XmlEnum("711")> Versao2_711 = 9711
        <XmlEnum("712")> Versao2_712 = 9712
        <XmlEnum("713")> Versao2_713 = 9713
        ''' <summary>
        ''' After 713 comes 716, the same gap as in the dotted set, so Versao2_716 = 9716 pairs with
        ''' ListServ_0716 = 716.
        ''' </summary>
        <XmlEnum("716")> Versao2_716 = 9716
        <XmlEnum("717")> Versao2_717 = 9717
        <XmlEnum("718")> Versao2_718 = 9718
        <XmlEnum("719")> Versao2_719 = 9719
        <XmlEnum("720")> Versao2_720 = 9720
        <XmlEnum("721")> Versao2_721 = 9721
        <XmlEnum("722")> Versao2_722 = 9722
        ''' <summary>
        ''' Groups 08 and 09 keep the dotted counts of two and three items.
        ''' </summary>
        <XmlEnum("801")> Versao2_801 = 9801
        <XmlEnum("802")> Versao2_802 = 9802
        <XmlEnum("901")> Versao2_901 = 9901
        <XmlEnum("902")> Versao2_902 = 9902
        ''' <summary>
        ''' "903" gives 9903, the last three-digit plain code. The next member moves to the 90000
        ''' range.
        ''' </summary>
        <XmlEnum("903")> Versao2_903 = 9903
        ''' <summary>
        ''' From group 10 on, the plain codes have four digits, so the 9 prefix adds 90000 instead
        ''' of 9000. For example, "1001" gives 91001, while "903" above gives 9903. As a result, the
        ''' same item has integer dotted + 9000 for groups 01 to 09 and dotted + 90000 for groups 10
        ''' to 40. For example, ListServ_0903 = 903 pairs with Versao2_903 = 9903, and ListServ_1001
        ''' = 1001 pairs with Versao2_1001 = 91001.
        ''' </summary>
        <XmlEnum("1001")> Versao2_1001 = 91001
        ''' <summary>
        ''' "1001" gives 91001. It is still above 9903, so the plain set stays in ascending order
        ''' across the change of prefix size.
        ''' </summary>
        <XmlEnum("1002")> Versao2_1002 = 91002
        <XmlEnum("1003")> Versao2_1003 = 91003
        <XmlEnum("1004")> Versao2_1004 = 91004
        <XmlEnum("1005")> Versao2_1005 = 91005
        <XmlEnum("1006")> Versao2_1006 = 91006
        <XmlEnum("1007")> Versao2_1007 = 91007
        <XmlEnum("1008")> Versao2_1008 = 91008
        <XmlEnum("1009")> Versao2_1009 = 91009
        <XmlEnum("1010")> Versao2_1010 = 91010
        ''' <summary>
        ''' Group 11 pairs 1101 to 1104 with 91101 to 91104.
        ''' </summary>
        <XmlEnum("1101")> Versao2_1101 = 91101
        <XmlEnum("1102")> Versao2_1102 = 91102
        <XmlEnum("1103")> Versao2_1103 = 91103
        <XmlEnum("1104")> Versao2_1104 = 91104
        ''' <summary>
        ''' Group 12 runs from 1201 to 1217, pairing with dotted 12.01 to 12.17.
        ''' </summary>
        <XmlEnum("1201")> Versao2_1201 = 91201
        <XmlEnum("1202")> Versao2_1202 = 91202
        <XmlEnum("1203")> Versao2_1203 = 91203
        <XmlEnum("1204")> Versao2_1204 = 91204
        <XmlEnum("1205")> Versao2_1205 = 91205
        <XmlEnum("1206")> Versao2_1206 = 91206
        <XmlEnum("1207")> Versao2_1207 = 91207
        <XmlEnum("1208")> Versao2_1208 = 91208
        <XmlEnum("1209")> Versao2_1209 = 91209
        <XmlEnum("1210")> Versao2_1210 = 91210
        <XmlEnum("1211")> Versao2_1211 = 91211
        <XmlEnum("1212")> Versao2_1212 = 91212
        <XmlEnum("1213")> Versao2_1213 = 91213
        <XmlEnum("1214")> Versao2_1214 = 91214
        <XmlEnum("1215")> Versao2_1215 = 91215
        <XmlEnum("1216")> Versao2_1216 = 91216
        <XmlEnum("1217")> Versao2_1217 = 91217
        ''' <summary>
        ''' Plain group 13 also starts at item 02, 1302 giving 91302.
        ''' </summary>
        <XmlEnum("1302")> Versao2_1302 = 91302
        <XmlEnum("1303")> Versao2_1303 = 91303
        <XmlEnum("1304")> Versao2_1304 = 91304
        <XmlEnum("1305")> Versao2_1305 = 91305
        ''' <summary>
        ''' Group 14 runs from 1401 to 1413, and group 15 below from 1501 to 1518, matching the
        ''' dotted ranges.
        ''' </summary>
        <XmlEnum("1401")> Versao2_1401 = 91401
        <XmlEnum("1402")> Versao2_1402 = 91402
        <XmlEnum("1403")> Versao2_1403 = 91403
        <XmlEnum("1404")> Versao2_1404 = 91404
        <XmlEnum("1405")> Versao2_1405 = 91405
        <XmlEnum("1406")> Versao2_1406 = 91406
        <XmlEnum("1407")> Versao2_1407 = 91407
        <XmlEnum("1408")> Versao2_1408 = 91408
        <XmlEnum("1409")> Versao2_1409 = 91409
        <XmlEnum("1410")> Versao2_1410 = 91410
        <XmlEnum("1411")> Versao2_1411 = 91411
        <XmlEnum("1412")> Versao2_1412 = 91412
        <XmlEnum("1413")> Versao2_1413 = 91413
        <XmlEnum("1501")> Versao2_1501 = 91501
        <XmlEnum("1502")> Versao2_1502 = 91502
        <XmlEnum("1503")> Versao2_1503 = 91503
        <XmlEnum("1504")> Versao2_1504 = 91504
        <XmlEnum("1505")> Versao2_1505 = 91505
        <XmlEnum("1506")> Versao2_1506 = 91506
        <XmlEnum("1507")> Versao2_1507 = 91507
        <XmlEnum("1508")> Versao2_1508 = 91508
        <XmlEnum("1509")> Versao2_1509 = 91509
        <XmlEnum("1510")> Versao2_1510 = 91510
        <XmlEnum("1511")> Versao2_1511 = 91511
        <XmlEnum("1512")> Versao2_1512 = 91512
        <XmlEnum("1513")> Versao2_1513 = 91513
        <XmlEnum("1514")> Versao2_1514 = 91514
        <XmlEnum("1515")> Versao2_1515 = 91515
        <XmlEnum("1516")> Versao2_1516 = 91516
        <XmlEnum("1517")> Versao2_1517 = 91517
        <XmlEnum("1518")> Versao2_1518 = 91518
        ''' <summary>
        ''' Group 16 has one item, 1601 giving 91601.
        ''' </summary>
        <XmlEnum("1601")> Versao2_1601 = 91601
        ''' <summary>
        ''' Plain group 17 starts at 1701, like the dotted group.
        ''' </summary>
        <XmlEnum("1701")> Versao2_1701 = 91701
        <XmlEnum("1702")> Versao2_1702 = 91702
        <XmlEnum("1703")> Versao2_1703 = 91703
        <XmlEnum("1704")> Versao2_1704 = 91704
        <XmlEnum("1705")> Versao2_1705 = 91705
        <XmlEnum("1706")> Versao2_1706 = 91706
        ''' <summary>
        ''' 1706 is followed by 1708, the same gap as in the dotted set, so 1708 gives 91708 and
        ''' pairs with ListServ_1708 = 1708.
        ''' </summary>
        <XmlEnum("1708")> Versao2_1708 = 91708
        <XmlEnum("1709")> Versao2_1709 = 91709
        <XmlEnum("1710")> Versao2_1710 = 91710
        <XmlEnum("1711")> Versao2_1711 = 91711
        <XmlEnum("1712")> Versao2_1712 = 91712
        <XmlEnum("1713")> Versao2_1713 = 91713
        <XmlEnum("1714")> Versao2_1714 = 91714
        <XmlEnum("1715")> Versao2_1715 = 91715
        <XmlEnum("1716")> Versao2_1716 = 91716
        <XmlEnum("1717")> Versao2_1717 = 91717
        <XmlEnum("1718")> Versao2_1718 = 91718
        <XmlEnum("1719")> Versao2_1719 = 91719
        <XmlEnum("1720")> Versao2_1720 = 91720
        <XmlEnum("1721")> Versao2_1721 = 91721
        <XmlEnum("1722")> Versao2_1722 = 91722
        <XmlEnum("1723")> Versao2_1723 = 91723
        ''' <summary>
        ''' 1724 gives 91724. It is the last plain member of group 17, one item short of the dotted
        ''' group.
        ''' </summary>
        <XmlEnum("1724")> Versao2_1724 = 91724
        ''' <summary>
        ''' This set jumps from 1724 to 1801, so ListServ_1725 (1725) has no plain-number partner.
        ''' Applying the +90000 rule to it gives 91725, which is not a member of this enum.
        ''' </summary>
        <XmlEnum("1801")> Versao2_1801 = 91801
        ''' <summary>
        ''' From here to 4001, each plain member pairs with the dotted member whose integer is 90000
        ''' less: "1901" gives 91901, partner 1901.
        ''' </summary>
        <XmlEnum("1901")> Versao2_1901 = 91901
        ''' <summary>
        ''' Group 20 has three items, 92001 to 92003, matching 20.01 to 20.03.
        ''' </summary>
        <XmlEnum("2001")> Versao2_2001 = 92001
        <XmlEnum("2002")> Versao2_2002 = 92002
        <XmlEnum("2003")> Versao2_2003 = 92003
        <XmlEnum("2101")> Versao2_2101 = 92101
        <XmlEnum("2201")> Versao2_2201 = 92201
        <XmlEnum("2301")> Versao2_2301 = 92301
        <XmlEnum("2401")> Versao2_2401 = 92401
        ''' <summary>
        ''' Group 25 has four items, 92501 to 92504, matching 25.01 to 25.04.
        ''' </summary>
        <XmlEnum("2501")> Versao2_2501 = 92501
        <XmlEnum("2502")> Versao2_2502 = 92502
        <XmlEnum("2503")> Versao2_2503 = 92503
        <XmlEnum("2504")> Versao2_2504 = 92504
        ''' <summary>
        ''' Groups 26 to 40 each have only item 01 in both sets, so every remaining plain integer
        ''' ends in 01.
        ''' </summary>
        <XmlEnum("2601")> Versao2_2601 = 92601
        <XmlEnum("2701")> Versao2_2701 = 92701
        <XmlEnum("2801")> Versao2_2801 = 92801
        <XmlEnum("2901")> Versao2_2901 = 92901
        ''' <summary>
        ''' "3001" gives 93001, the first plain integer whose group part has a leading 3 after the 9
        ''' prefix.
        ''' </summary>
        <XmlEnum("3001")> Versao2_3001 = 93001
        <XmlEnum("3101")> Versao2_3101 = 93101
        <XmlEnum("3201")> Versao2_3201 = 93201
        <XmlEnum("3301")> Versao2_3301 = 93301
        <XmlEnum("3401")> Versao2_3401 = 93401
        <XmlEnum("3501")> Versao2_3501 = 93501
        <XmlEnum("3601")> Versao2_3601 = 93601
        <XmlEnum("3701")> Versao2_3701 = 93701
        <XmlEnum("3801")> Versao2_3801 = 93801
        ''' <summary>
        ''' "3901" gives 93901. Only group 40 follows, and it is the last entry in both sets.
        ''' </summary>
        <XmlEnum("3901")> Versao2_3901 = 93901
        ''' <summary>
        ''' 94001 is the largest value, which is well within the Integer range that the enum uses by
        ''' default. Adding a plain code of five digits under the same prefix rule would start at
        ''' 900000.
        ''' </summary>
        <XmlEnum("4001")> Versao2_4001 = 94001
    End Enum

End Namespace
