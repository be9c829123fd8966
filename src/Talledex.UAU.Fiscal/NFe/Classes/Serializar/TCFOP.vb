Imports Talledex.UAU.Fiscal
Imports System.Xml.Serialization


Namespace NFe.Classes.Serializar

    ''' <summary>
    ''' Operation codes accepted for the CFOP field. Each code is carried twice: as the member's
    ''' Integer value, used by code and storage, and as the XmlEnumAttribute text, which
    ''' XmlSerializer writes and reads. The serializer never uses the member name, so CFOP_5102 is
    ''' written as 5102 and read back from 5102. Only the values listed here can be written. An
    ''' Integer cast to TCfop that matches no member makes XmlSerializer throw an
    ''' InvalidOperationException when the object is serialized. That includes 0, the default of an
    ''' unassigned TCfop field. Element text that matches no XmlEnumAttribute string makes
    ''' deserialization fail the same way. When a number comes from user input, a database or a
    ''' calculation, check it with [Enum].IsDefined(GetType(TCfop), n) before casting it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
     System.SerializableAttribute(),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"),
     System.Runtime.InteropServices.ComVisibleAttribute(False)>
     Public Enum TCfop
        ''' <summary>
        ''' Visual Basic identifiers cannot start with a digit, which is why every member carries
        ''' the CFOP_ prefix. The name, the value and the XmlEnumAttribute text all hold the same
        ''' four digits. A new member must repeat its code in all three places. The serializer reads
        ''' only the attribute and numeric conversions read only the value, so a mismatch would
        ''' write one code while the program holds another.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1101")> CFOP_1101 = 1101
        ''' <summary>
        ''' Each block opens with its x101 and x102 codes: 1101, 1102, 2101, 2102, 3101, 3102, 5101,
        ''' 5102, 6101, 6102, 7101 and 7102 are all listed. Adding 1000, 2000, 4000, 5000 or 6000 to
        ''' 1102 therefore always lands on a member.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1102")> CFOP_1102 = 1102
        ''' <summary>
        ''' 1111 + 1000 = 2111, 1111 + 4000 = 5111 and 1111 + 5000 = 6111 are all members, but 1111
        ''' + 6000 = 7111 is not, since the 7 block goes from 7106 to 7127. A shift that works for
        ''' one target block can fail for another, so each target value needs its own check.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1111")> CFOP_1111 = 1111
        <System.Xml.Serialization.XmlEnumAttribute("1113")> CFOP_1113 = 1113
        <System.Xml.Serialization.XmlEnumAttribute("1116")> CFOP_1116 = 1116
        <System.Xml.Serialization.XmlEnumAttribute("1117")> CFOP_1117 = 1117
        ''' <summary>
        ''' Calling ToString on a TCfop value returns the member name, such as CFOP_1118, not the
        ''' four digits the serializer writes. CInt(value) or value.ToString("D") gives 1118, which
        ''' is the form that matches the XML text.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1118")> CFOP_1118 = 1118
        ''' <summary>
        ''' [Enum].Parse(GetType(TCfop), "1120") accepts the digit text and returns the value 1120,
        ''' and it also accepts the name CFOP_1120. For digit text that matches no member, such as
        ''' "1119", Parse still returns a value instead of throwing, so its result needs the same
        ''' IsDefined check as a cast.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1120")> CFOP_1120 = 1120
        ''' <summary>
        ''' 1121 and 2121 are members, but 1121 + 4000 = 5121 is not: the 5 block goes from 5120 to
        ''' 5122 and the 6 block from 6120 to 6122. [Enum].IsDefined(GetType(TCfop), 5121) returns
        ''' False, while CType(5121, TCfop) raises no error at the point of the cast.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1121")> CFOP_1121 = 1121
        <System.Xml.Serialization.XmlEnumAttribute("1122")> CFOP_1122 = 1122
        ''' <summary>
        ''' There is no 1123 or 2123, yet 5123 and 6123 are members, so 5123 - 4000 = 1123 is not a
        ''' member. Mapping codes back from the 5 and 6 blocks fails in places just as mapping
        ''' forward does.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1124")> CFOP_1124 = 1124
        <System.Xml.Serialization.XmlEnumAttribute("1125")> CFOP_1125 = 1125
        <System.Xml.Serialization.XmlEnumAttribute("1126")> CFOP_1126 = 1126
        ''' <summary>
        ''' 1128, 2128 and 3128 are members, but the 5 and 6 blocks end their runs in this range at
        ''' 5125 and 6125 before jumping to 5151 and 6151. So 1126 + 4000 = 5126 and 1128 + 4000 =
        ''' 5128 are not members.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1128")> CFOP_1128 = 1128
        ''' <summary>
        ''' 1151 to 1154 and 2151 to 2154 run without a gap, while the 5 and 6 blocks list only
        ''' x151, x152, x153, x155 and x156. 1154 + 4000 = 5154 is not a member, and 5155 - 4000 =
        ''' 1155 is not either.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1151")> CFOP_1151 = 1151
        <System.Xml.Serialization.XmlEnumAttribute("1152")> CFOP_1152 = 1152
        <System.Xml.Serialization.XmlEnumAttribute("1153")> CFOP_1153 = 1153
        <System.Xml.Serialization.XmlEnumAttribute("1154")> CFOP_1154 = 1154
        ''' <summary>
        ''' 1201 to 1209 and 2201 to 2209 are complete runs of nine. The 5 and 6 blocks hold x201,
        ''' x202 and x205 to x210, so 1203 + 4000 = 5203 is not a member, and 5210 - 4000 = 1210 is
        ''' not a member either.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1201")> CFOP_1201 = 1201
        <System.Xml.Serialization.XmlEnumAttribute("1202")> CFOP_1202 = 1202
        <System.Xml.Serialization.XmlEnumAttribute("1203")> CFOP_1203 = 1203
        <System.Xml.Serialization.XmlEnumAttribute("1204")> CFOP_1204 = 1204
        <System.Xml.Serialization.XmlEnumAttribute("1205")> CFOP_1205 = 1205
        <System.Xml.Serialization.XmlEnumAttribute("1206")> CFOP_1206 = 1206
        <System.Xml.Serialization.XmlEnumAttribute("1207")> CFOP_1207 = 1207
        <System.Xml.Serialization.XmlEnumAttribute("1208")> CFOP_1208 = 1208
        <System.Xml.Serialization.XmlEnumAttribute("1209")> CFOP_1209 = 1209
        ''' <summary>
        ''' 1251 to 1257 match 2251 to 2257 one for one. The 5 and 6 blocks run one step further, to
        ''' 5258 and 6258, while the 3 and 7 blocks hold only 3251 and 7251 in this range.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1251")> CFOP_1251 = 1251
        <System.Xml.Serialization.XmlEnumAttribute("1252")> CFOP_1252 = 1252
        <System.Xml.Serialization.XmlEnumAttribute("1253")> CFOP_1253 = 1253
        <System.Xml.Serialization.XmlEnumAttribute("1254")> CFOP_1254 = 1254
        <System.Xml.Serialization.XmlEnumAttribute("1255")> CFOP_1255 = 1255
        <System.Xml.Serialization.XmlEnumAttribute("1256")> CFOP_1256 = 1256
        <System.Xml.Serialization.XmlEnumAttribute("1257")> CFOP_1257 = 1257
        ''' <summary>
        ''' Codes in the 1300s have partners only in the 2 and 3 blocks. Nothing lies between 5258
        ''' and 5401, between 6258 and 6401, or between 7251 and 7501, so adding 4000 to any code
        ''' from 1301 to 1360 gives a value that is not a member, for example 1301 + 4000 = 5301.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1301")> CFOP_1301 = 1301
        <System.Xml.Serialization.XmlEnumAttribute("1302")> CFOP_1302 = 1302
        <System.Xml.Serialization.XmlEnumAttribute("1303")> CFOP_1303 = 1303
        <System.Xml.Serialization.XmlEnumAttribute("1304")> CFOP_1304 = 1304
        <System.Xml.Serialization.XmlEnumAttribute("1305")> CFOP_1305 = 1305
        <System.Xml.Serialization.XmlEnumAttribute("1306")> CFOP_1306 = 1306
        <System.Xml.Serialization.XmlEnumAttribute("1351")> CFOP_1351 = 1351
        <System.Xml.Serialization.XmlEnumAttribute("1352")> CFOP_1352 = 1352
        <System.Xml.Serialization.XmlEnumAttribute("1353")> CFOP_1353 = 1353
        <System.Xml.Serialization.XmlEnumAttribute("1354")> CFOP_1354 = 1354
        <System.Xml.Serialization.XmlEnumAttribute("1355")> CFOP_1355 = 1355
        <System.Xml.Serialization.XmlEnumAttribute("1356")> CFOP_1356 = 1356
        ''' <summary>
        ''' No other block has an x360 code: the 2 and 3 blocks end their runs in this range at 2356
        ''' and 3356, and the 5, 6 and 7 blocks have none, so 1360 has no partner under any shift by
        ''' a multiple of 1000.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1360")> CFOP_1360 = 1360
        ''' <summary>
        ''' The 1 and 2 blocks skip x402, x404, x405, x412 and x413, while the 5 block lists 5402,
        ''' 5404, 5405, 5412 and 5413. 1401 + 4000 = 5401 is a member, but 5402 - 4000 = 1402 is
        ''' not, and the same holds for each of the other four.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1401")> CFOP_1401 = 1401
        <System.Xml.Serialization.XmlEnumAttribute("1403")> CFOP_1403 = 1403
        ''' <summary>
        ''' 1406 + 4000 = 5406 and 1407 + 4000 = 5407 are not members, because the 5 block goes from
        ''' 5405 to 5408 and the 6 block from 6404 to 6408. From 1408 to 1411 the shift by 4000
        ''' works again.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1406")> CFOP_1406 = 1406
        <System.Xml.Serialization.XmlEnumAttribute("1407")> CFOP_1407 = 1407
        <System.Xml.Serialization.XmlEnumAttribute("1408")> CFOP_1408 = 1408
        <System.Xml.Serialization.XmlEnumAttribute("1409")> CFOP_1409 = 1409
        <System.Xml.Serialization.XmlEnumAttribute("1410")> CFOP_1410 = 1410
        <System.Xml.Serialization.XmlEnumAttribute("1411")> CFOP_1411 = 1411
        <System.Xml.Serialization.XmlEnumAttribute("1414")> CFOP_1414 = 1414
        <System.Xml.Serialization.XmlEnumAttribute("1415")> CFOP_1415 = 1415
        ''' <summary>
        ''' 1451 and 1452 face only 5451 in the 5 block, so 1452 + 4000 = 5452 is not a member. No
        ''' block other than the 1 and 5 blocks has a code whose last three digits fall from 451 to
        ''' 499.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1451")> CFOP_1451 = 1451
        <System.Xml.Serialization.XmlEnumAttribute("1452")> CFOP_1452 = 1452
        ''' <summary>
        ''' 1501 is followed by 1503, while the 5 and 6 blocks list both x501 and x502, so 5502 -
        ''' 4000 = 1502 is not a member. In the other direction 1506 + 4000 = 5506 is not a member,
        ''' since the 5 block ends this run at 5505.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1501")> CFOP_1501 = 1501
        <System.Xml.Serialization.XmlEnumAttribute("1503")> CFOP_1503 = 1503
        <System.Xml.Serialization.XmlEnumAttribute("1504")> CFOP_1504 = 1504
        <System.Xml.Serialization.XmlEnumAttribute("1505")> CFOP_1505 = 1505
        <System.Xml.Serialization.XmlEnumAttribute("1506")> CFOP_1506 = 1506
        ''' <summary>
        ''' 1551 to 1557 appear complete in the 1, 2, 5 and 6 blocks, so in this range any shift by
        ''' a multiple of 1000 among those four blocks stays a member. The 3 and 7 blocks both hold
        ''' exactly x551, x553 and x556 here.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1551")> CFOP_1551 = 1551
        <System.Xml.Serialization.XmlEnumAttribute("1552")> CFOP_1552 = 1552
        <System.Xml.Serialization.XmlEnumAttribute("1553")> CFOP_1553 = 1553
        <System.Xml.Serialization.XmlEnumAttribute("1554")> CFOP_1554 = 1554
        <System.Xml.Serialization.XmlEnumAttribute("1555")> CFOP_1555 = 1555
        <System.Xml.Serialization.XmlEnumAttribute("1556")> CFOP_1556 = 1556
        <System.Xml.Serialization.XmlEnumAttribute("1557")> CFOP_1557 = 1557
        ''' <summary>
        ''' 1601 to 1605 form a complete run, but the 5 block lists 5601, 5602, 5603, 5605 and 5606.
        ''' 1604 + 4000 = 5604 is not a member, and 5606 - 4000 = 1606 is not either.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1601")> CFOP_1601 = 1601
        <System.Xml.Serialization.XmlEnumAttribute("1602")> CFOP_1602 = 1602
        <System.Xml.Serialization.XmlEnumAttribute("1603")> CFOP_1603 = 1603
        <System.Xml.Serialization.XmlEnumAttribute("1604")> CFOP_1604 = 1604
        <System.Xml.Serialization.XmlEnumAttribute("1605")> CFOP_1605 = 1605
        ''' <summary>
        ''' 1651 to 1653 and 1658 to 1664 have partners code for code in the 2, 5 and 6 blocks, so
        ''' shifting any of these ten by 1000, 4000 or 5000 gives a member.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1651")> CFOP_1651 = 1651
        <System.Xml.Serialization.XmlEnumAttribute("1652")> CFOP_1652 = 1652
        <System.Xml.Serialization.XmlEnumAttribute("1653")> CFOP_1653 = 1653
        ''' <summary>
        ''' The 1 block jumps from 1653 to 1658, and the 2 block has the same gap. The 5 and 6
        ''' blocks run without a gap from 5651 to 5667 and from 6651 to 6667. In particular, 5654 to
        ''' 5657 and 5665 to 5667 have no counterpart starting with 1.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1658")> CFOP_1658 = 1658
        <System.Xml.Serialization.XmlEnumAttribute("1659")> CFOP_1659 = 1659
        <System.Xml.Serialization.XmlEnumAttribute("1660")> CFOP_1660 = 1660
        <System.Xml.Serialization.XmlEnumAttribute("1661")> CFOP_1661 = 1661
        <System.Xml.Serialization.XmlEnumAttribute("1662")> CFOP_1662 = 1662
        <System.Xml.Serialization.XmlEnumAttribute("1663")> CFOP_1663 = 1663
        <System.Xml.Serialization.XmlEnumAttribute("1664")> CFOP_1664 = 1664
        ''' <summary>
        ''' The 1900s runs differ in length from block to block: 1901 to 1926 here, 2901 to 2925,
        ''' 5901 to 5929, and 6901 to 6925 before a gap. The 3 and 7 blocks have no code from x901
        ''' to x929 at all, so 1901 + 2000 = 3901 is not a member.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1901")> CFOP_1901 = 1901
        <System.Xml.Serialization.XmlEnumAttribute("1902")> CFOP_1902 = 1902
        <System.Xml.Serialization.XmlEnumAttribute("1903")> CFOP_1903 = 1903
        <System.Xml.Serialization.XmlEnumAttribute("1904")> CFOP_1904 = 1904
        <System.Xml.Serialization.XmlEnumAttribute("1905")> CFOP_1905 = 1905
        <System.Xml.Serialization.XmlEnumAttribute("1906")> CFOP_1906 = 1906
        <System.Xml.Serialization.XmlEnumAttribute("1907")> CFOP_1907 = 1907
        <System.Xml.Serialization.XmlEnumAttribute("1908")> CFOP_1908 = 1908
        <System.Xml.Serialization.XmlEnumAttribute("1909")> CFOP_1909 = 1909
        <System.Xml.Serialization.XmlEnumAttribute("1910")> CFOP_1910 = 1910
        <System.Xml.Serialization.XmlEnumAttribute("1911")> CFOP_1911 = 1911
        <System.Xml.Serialization.XmlEnumAttribute("1912")> CFOP_1912 = 1912
        <System.Xml.Serialization.XmlEnumAttribute("1913")> CFOP_1913 = 1913
        <System.Xml.Serialization.XmlEnumAttribute("1914")> CFOP_1914 = 1914
        <System.Xml.Serialization.XmlEnumAttribute("1915")> CFOP_1915 = 1915
        <System.Xml.Serialization.XmlEnumAttribute("1916")> CFOP_1916 = 1916
        <System.Xml.Serialization.XmlEnumAttribute("1917")> CFOP_1917 = 1917
        <System.Xml.Serialization.XmlEnumAttribute("1918")> CFOP_1918 = 1918
        <System.Xml.Serialization.XmlEnumAttribute("1919")> CFOP_1919 = 1919
        <System.Xml.Serialization.XmlEnumAttribute("1920")> CFOP_1920 = 1920
        <System.Xml.Serialization.XmlEnumAttribute("1921")> CFOP_1921 = 1921
        <System.Xml.Serialization.XmlEnumAttribute("1922")> CFOP_1922 = 1922
        <System.Xml.Serialization.XmlEnumAttribute("1923")> CFOP_1923 = 1923
        <System.Xml.Serialization.XmlEnumAttribute("1924")> CFOP_1924 = 1924
        <System.Xml.Serialization.XmlEnumAttribute("1925")> CFOP_1925 = 1925
        <System.Xml.Serialization.XmlEnumAttribute("1926")> CFOP_1926 = 1926
        ''' <summary>
        ''' x931 to x934 appear in the 1, 2, 5 and 6 blocks, and x930 only in the 3 and 7 blocks as
        ''' 3930 and 7930. 7930 - 2000 = 5930 is not a member, since the 5 block goes from 5929 to
        ''' 5931.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1931")> CFOP_1931 = 1931
        <System.Xml.Serialization.XmlEnumAttribute("1932")> CFOP_1932 = 1932
        <System.Xml.Serialization.XmlEnumAttribute("1933")> CFOP_1933 = 1933
        <System.Xml.Serialization.XmlEnumAttribute("1934")> CFOP_1934 = 1934
        ''' <summary>
        ''' This closes the block of codes starting with 1. The next block starts with 2 and does
        ''' not repeat this one digit for digit. Adding 1000 to a member from here does not always
        ''' give a member. For example, 1101 + 1000 = 2101 is listed, but 1604 + 1000 = 2604 and
        ''' 1926 + 1000 = 2926 are not. A value derived this way must be checked before it is cast.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1949")> CFOP_1949 = 1949
        ''' <summary>
        ''' Codes starting with 2. Several counterparts of the 1 block are absent here: 2360, 2451,
        ''' 2452, 2601, 2602, 2604, 2605 and 2926. Look a code up in this list rather than assuming
        ''' it exists because its 1 counterpart does.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("2101")> CFOP_2101 = 2101
        ''' <summary>
        ''' Checked code by code, every member of this block minus 1000 is a member of the 1 block,
        ''' so the 2 block adds no code of its own. Its 109 members are the 117 of the 1 block less
        ''' the eight absentees named above, which makes subtracting 1000 from a 2 code always give
        ''' a member while adding 1000 to a 1 code may not.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("2102")> CFOP_2102 = 2102
        <System.Xml.Serialization.XmlEnumAttribute("2111")> CFOP_2111 = 2111
        <System.Xml.Serialization.XmlEnumAttribute("2113")> CFOP_2113 = 2113
        <System.Xml.Serialization.XmlEnumAttribute("2116")> CFOP_2116 = 2116
        <System.Xml.Serialization.XmlEnumAttribute("2117")> CFOP_2117 = 2117
        <System.Xml.Serialization.XmlEnumAttribute("2118")> CFOP_2118 = 2118
        <System.Xml.Serialization.XmlEnumAttribute("2120")> CFOP_2120 = 2120
        <System.Xml.Serialization.XmlEnumAttribute("2121")> CFOP_2121 = 2121
        <System.Xml.Serialization.XmlEnumAttribute("2122")> CFOP_2122 = 2122
        <System.Xml.Serialization.XmlEnumAttribute("2124")> CFOP_2124 = 2124
        <System.Xml.Serialization.XmlEnumAttribute("2125")> CFOP_2125 = 2125
        <System.Xml.Serialization.XmlEnumAttribute("2126")> CFOP_2126 = 2126
        <System.Xml.Serialization.XmlEnumAttribute("2128")> CFOP_2128 = 2128
        <System.Xml.Serialization.XmlEnumAttribute("2151")> CFOP_2151 = 2151
        <System.Xml.Serialization.XmlEnumAttribute("2152")> CFOP_2152 = 2152
        <System.Xml.Serialization.XmlEnumAttribute("2153")> CFOP_2153 = 2153
        <System.Xml.Serialization.XmlEnumAttribute("2154")> CFOP_2154 = 2154
        <System.Xml.Serialization.XmlEnumAttribute("2201")> CFOP_2201 = 2201
        <System.Xml.Serialization.XmlEnumAttribute("2202")> CFOP_2202 = 2202
        <System.Xml.Serialization.XmlEnumAttribute("2203")> CFOP_2203 = 2203
        <System.Xml.Serialization.XmlEnumAttribute("2204")> CFOP_2204 = 2204
        <System.Xml.Serialization.XmlEnumAttribute("2205")> CFOP_2205 = 2205
        <System.Xml.Serialization.XmlEnumAttribute("2206")> CFOP_2206 = 2206
        <System.Xml.Serialization.XmlEnumAttribute("2207")> CFOP_2207 = 2207
        <System.Xml.Serialization.XmlEnumAttribute("2208")> CFOP_2208 = 2208
        <System.Xml.Serialization.XmlEnumAttribute("2209")> CFOP_2209 = 2209
        <System.Xml.Serialization.XmlEnumAttribute("2251")> CFOP_2251 = 2251
        <System.Xml.Serialization.XmlEnumAttribute("2252")> CFOP_2252 = 2252
        <System.Xml.Serialization.XmlEnumAttribute("2253")> CFOP_2253 = 2253
        <System.Xml.Serialization.XmlEnumAttribute("2254")> CFOP_2254 = 2254
        <System.Xml.Serialization.XmlEnumAttribute("2255")> CFOP_2255 = 2255
        <System.Xml.Serialization.XmlEnumAttribute("2256")> CFOP_2256 = 2256
        <System.Xml.Serialization.XmlEnumAttribute("2257")> CFOP_2257 = 2257
        <System.Xml.Serialization.XmlEnumAttribute("2301")> CFOP_2301 = 2301
        <System.Xml.Serialization.XmlEnumAttribute("2302")> CFOP_2302 = 2302
        <System.Xml.Serialization.XmlEnumAttribute("2303")> CFOP_2303 = 2303
        <System.Xml.Serialization.XmlEnumAttribute("2304")> CFOP_2304 = 2304
        <System.Xml.Serialization.XmlEnumAttribute("2305")> CFOP_2305 = 2305
        <System.Xml.Serialization.XmlEnumAttribute("2306")> CFOP_2306 = 2306
        <System.Xml.Serialization.XmlEnumAttribute("2351")> CFOP_2351 = 2351
        <System.Xml.Serialization.XmlEnumAttribute("2352")> CFOP_2352 = 2352
        <System.Xml.Serialization.XmlEnumAttribute("2353")> CFOP_2353 = 2353
        <System.Xml.Serialization.XmlEnumAttribute("2354")> CFOP_2354 = 2354
        <System.Xml.Serialization.XmlEnumAttribute("2355")> CFOP_2355 = 2355
        <System.Xml.Serialization.XmlEnumAttribute("2356")> CFOP_2356 = 2356
        ''' <summary>
        ''' The 2 block repeats the ten codes of the 1 block from 1401 to 1415. 2401 + 4000 = 6401
        ''' and 2403 + 4000 = 6403 are members, but 2406 + 4000 = 6406 is not, because the 6 block
        ''' goes from 6404 to 6408.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("2401")> CFOP_2401 = 2401
        <System.Xml.Serialization.XmlEnumAttribute("2403")> CFOP_2403 = 2403
        <System.Xml.Serialization.XmlEnumAttribute("2406")> CFOP_2406 = 2406
        <System.Xml.Serialization.XmlEnumAttribute("2407")> CFOP_2407 = 2407
        <System.Xml.Serialization.XmlEnumAttribute("2408")> CFOP_2408 = 2408
        <System.Xml.Serialization.XmlEnumAttribute("2409")> CFOP_2409 = 2409
        <System.Xml.Serialization.XmlEnumAttribute("2410")> CFOP_2410 = 2410
        <System.Xml.Serialization.XmlEnumAttribute("2411")> CFOP_2411 = 2411
        <System.Xml.Serialization.XmlEnumAttribute("2414")> CFOP_2414 = 2414
        <System.Xml.Serialization.XmlEnumAttribute("2415")> CFOP_2415 = 2415
        ''' <summary>
        ''' 2501 and 2503 to 2506 repeat 1501 and 1503 to 1506. Against the 6 block, which has 6501
        ''' to 6505, 2506 + 4000 = 6506 is not a member and 6502 - 4000 = 2502 is not either.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("2501")> CFOP_2501 = 2501
        <System.Xml.Serialization.XmlEnumAttribute("2503")> CFOP_2503 = 2503
        <System.Xml.Serialization.XmlEnumAttribute("2504")> CFOP_2504 = 2504
        <System.Xml.Serialization.XmlEnumAttribute("2505")> CFOP_2505 = 2505
        <System.Xml.Serialization.XmlEnumAttribute("2506")> CFOP_2506 = 2506
        <System.Xml.Serialization.XmlEnumAttribute("2551")> CFOP_2551 = 2551
        <System.Xml.Serialization.XmlEnumAttribute("2552")> CFOP_2552 = 2552
        <System.Xml.Serialization.XmlEnumAttribute("2553")> CFOP_2553 = 2553
        <System.Xml.Serialization.XmlEnumAttribute("2554")> CFOP_2554 = 2554
        <System.Xml.Serialization.XmlEnumAttribute("2555")> CFOP_2555 = 2555
        <System.Xml.Serialization.XmlEnumAttribute("2556")> CFOP_2556 = 2556
        <System.Xml.Serialization.XmlEnumAttribute("2557")> CFOP_2557 = 2557
        ''' <summary>
        ''' 2603 is the only code from 2601 to 2650 in this block, while the 1 block has every code
        ''' from 1601 to 1605.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("2603")> CFOP_2603 = 2603
        <System.Xml.Serialization.XmlEnumAttribute("2651")> CFOP_2651 = 2651
        <System.Xml.Serialization.XmlEnumAttribute("2652")> CFOP_2652 = 2652
        <System.Xml.Serialization.XmlEnumAttribute("2653")> CFOP_2653 = 2653
        <System.Xml.Serialization.XmlEnumAttribute("2658")> CFOP_2658 = 2658
        <System.Xml.Serialization.XmlEnumAttribute("2659")> CFOP_2659 = 2659
        <System.Xml.Serialization.XmlEnumAttribute("2660")> CFOP_2660 = 2660
        <System.Xml.Serialization.XmlEnumAttribute("2661")> CFOP_2661 = 2661
        <System.Xml.Serialization.XmlEnumAttribute("2662")> CFOP_2662 = 2662
        <System.Xml.Serialization.XmlEnumAttribute("2663")> CFOP_2663 = 2663
        <System.Xml.Serialization.XmlEnumAttribute("2664")> CFOP_2664 = 2664
        ''' <summary>
        ''' 2901 to 2925 and 6901 to 6925 match one for one, so inside this range adding 4000 to a 2
        ''' code or subtracting it from a 6 code always gives a member. The same holds for 2931 to
        ''' 2934 against 6931 to 6934 and for 2949 against 6949.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("2901")> CFOP_2901 = 2901
        <System.Xml.Serialization.XmlEnumAttribute("2902")> CFOP_2902 = 2902
        <System.Xml.Serialization.XmlEnumAttribute("2903")> CFOP_2903 = 2903
        <System.Xml.Serialization.XmlEnumAttribute("2904")> CFOP_2904 = 2904
        <System.Xml.Serialization.XmlEnumAttribute("2905")> CFOP_2905 = 2905
        <System.Xml.Serialization.XmlEnumAttribute("2906")> CFOP_2906 = 2906
        <System.Xml.Serialization.XmlEnumAttribute("2907")> CFOP_2907 = 2907
        <System.Xml.Serialization.XmlEnumAttribute("2908")> CFOP_2908 = 2908
        <System.Xml.Serialization.XmlEnumAttribute("2909")> CFOP_2909 = 2909
        <System.Xml.Serialization.XmlEnumAttribute("2910")> CFOP_2910 = 2910
        <System.Xml.Serialization.XmlEnumAttribute("2911")> CFOP_2911 = 2911
        <System.Xml.Serialization.XmlEnumAttribute("2912")> CFOP_2912 = 2912
        <System.Xml.Serialization.XmlEnumAttribute("2913")> CFOP_2913 = 2913
        <System.Xml.Serialization.XmlEnumAttribute("2914")> CFOP_2914 = 2914
        <System.Xml.Serialization.XmlEnumAttribute("2915")> CFOP_2915 = 2915
        <System.Xml.Serialization.XmlEnumAttribute("2916")> CFOP_2916 = 2916
        <System.Xml.Serialization.XmlEnumAttribute("2917")> CFOP_2917 = 2917
        <System.Xml.Serialization.XmlEnumAttribute("2918")> CFOP_2918 = 2918
        <System.Xml.Serialization.XmlEnumAttribute("2919")> CFOP_2919 = 2919
        <System.Xml.Serialization.XmlEnumAttribute("2920")> CFOP_2920 = 2920
        <System.Xml.Serialization.XmlEnumAttribute("2921")> CFOP_2921 = 2921
        <System.Xml.Serialization.XmlEnumAttribute("2922")> CFOP_2922 = 2922
        <System.Xml.Serialization.XmlEnumAttribute("2923")> CFOP_2923 = 2923
        <System.Xml.Serialization.XmlEnumAttribute("2924")> CFOP_2924 = 2924
        <System.Xml.Serialization.XmlEnumAttribute("2925")> CFOP_2925 = 2925
        <System.Xml.Serialization.XmlEnumAttribute("2931")> CFOP_2931 = 2931
        <System.Xml.Serialization.XmlEnumAttribute("2932")> CFOP_2932 = 2932
        <System.Xml.Serialization.XmlEnumAttribute("2933")> CFOP_2933 = 2933
        <System.Xml.Serialization.XmlEnumAttribute("2934")> CFOP_2934 = 2934
        ''' <summary>
        ''' Every block ends with its x949 code: 1949, 2949, 3949, 5949, 6949 and 7949 are all
        ''' members, and each is the largest value in its block. 1949 plus 1000, 2000, 4000, 5000 or
        ''' 6000 is therefore always a member.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("2949")> CFOP_2949 = 2949
        ''' <summary>
        ''' Codes starting with 3 are far fewer than those in the 1 and 2 blocks. For example, 1101
        ''' + 2000 = 3101 is a member, but 1111 + 2000 = 3111 is not. Going the other way, 3127,
        ''' 3211 and 3930 have no counterpart starting with 1, since 1127, 1211 and 1930 are not
        ''' listed.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("3101")> CFOP_3101 = 3101
        <System.Xml.Serialization.XmlEnumAttribute("3102")> CFOP_3102 = 3102
        ''' <summary>
        ''' From 3102 the 3 block jumps straight to 3126, so 3103 to 3125 are not members even where
        ''' the 1 and 5 blocks have codes, for example 1111, 1124, 5111 and 5124. 3126 - 2000 = 1126
        ''' is a member.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("3126")> CFOP_3126 = 3126
        <System.Xml.Serialization.XmlEnumAttribute("3127")> CFOP_3127 = 3127
        <System.Xml.Serialization.XmlEnumAttribute("3128")> CFOP_3128 = 3128
        ''' <summary>
        ''' The 3 block lists 3201, 3202 and 3205 to 3207 from this group before 3211, so 1203 +
        ''' 2000 = 3203 and 1208 + 2000 = 3208 are not members. The 3 and 7 blocks share 201, 202,
        ''' 205, 206, 207 and 211 as last three digits here.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("3201")> CFOP_3201 = 3201
        <System.Xml.Serialization.XmlEnumAttribute("3202")> CFOP_3202 = 3202
        <System.Xml.Serialization.XmlEnumAttribute("3205")> CFOP_3205 = 3205
        <System.Xml.Serialization.XmlEnumAttribute("3206")> CFOP_3206 = 3206
        <System.Xml.Serialization.XmlEnumAttribute("3207")> CFOP_3207 = 3207
        <System.Xml.Serialization.XmlEnumAttribute("3211")> CFOP_3211 = 3211
        <System.Xml.Serialization.XmlEnumAttribute("3251")> CFOP_3251 = 3251
        <System.Xml.Serialization.XmlEnumAttribute("3301")> CFOP_3301 = 3301
        ''' <summary>
        ''' 3351 to 3356 match 1351 to 1356 and 2351 to 2356, but the 7 block has no code in the
        ''' 7300s, so adding 4000 to any of these six gives a value that is not a member.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("3351")> CFOP_3351 = 3351
        <System.Xml.Serialization.XmlEnumAttribute("3352")> CFOP_3352 = 3352
        <System.Xml.Serialization.XmlEnumAttribute("3353")> CFOP_3353 = 3353
        <System.Xml.Serialization.XmlEnumAttribute("3354")> CFOP_3354 = 3354
        <System.Xml.Serialization.XmlEnumAttribute("3355")> CFOP_3355 = 3355
        <System.Xml.Serialization.XmlEnumAttribute("3356")> CFOP_3356 = 3356
        ''' <summary>
        ''' Below x551 in the 500s the 3 block holds only 3503 and the 7 block only 7501, so 3503 +
        ''' 4000 = 7503 and 7501 - 4000 = 3501 are not members, while 3503 - 2000 = 1503 and 7501 -
        ''' 2000 = 5501 are.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("3503")> CFOP_3503 = 3503
        <System.Xml.Serialization.XmlEnumAttribute("3551")> CFOP_3551 = 3551
        <System.Xml.Serialization.XmlEnumAttribute("3553")> CFOP_3553 = 3553
        <System.Xml.Serialization.XmlEnumAttribute("3556")> CFOP_3556 = 3556
        ''' <summary>
        ''' 3651, 3652 and 3653 match 1651 to 1653, but only 3651 has a partner in the 7 block; 3652
        ''' + 4000 = 7652 and 3653 + 4000 = 7653 are not members.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("3651")> CFOP_3651 = 3651
        <System.Xml.Serialization.XmlEnumAttribute("3652")> CFOP_3652 = 3652
        <System.Xml.Serialization.XmlEnumAttribute("3653")> CFOP_3653 = 3653
        <System.Xml.Serialization.XmlEnumAttribute("3930")> CFOP_3930 = 3930
        <System.Xml.Serialization.XmlEnumAttribute("3949")> CFOP_3949 = 3949
        ''' <summary>
        ''' Codes starting with 5. No member lies below 1101, above 7949, or between 3949 and 5101,
        ''' so no code beginning with 0, 4, 8 or 9 can be cast to a defined TCfop value.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("5101")> CFOP_5101 = 5101
        <System.Xml.Serialization.XmlEnumAttribute("5102")> CFOP_5102 = 5102
        ''' <summary>
        ''' 5103 to 5106 have no counterpart in the 1, 2 or 3 blocks, where 1102, 2102 and 3102 are
        ''' followed by 1111, 2111 and 3126. 6103 to 6106 match them one for one, and 7105 - 2000 =
        ''' 5105 and 7106 - 2000 = 5106 are members.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("5103")> CFOP_5103 = 5103
        <System.Xml.Serialization.XmlEnumAttribute("5104")> CFOP_5104 = 5104
        <System.Xml.Serialization.XmlEnumAttribute("5105")> CFOP_5105 = 5105
        <System.Xml.Serialization.XmlEnumAttribute("5106")> CFOP_5106 = 5106
        ''' <summary>
        ''' 5109 to 5120 form an unbroken run of twelve, matched by 6109 to 6120, while the 1 block
        ''' holds only 1111, 1113, 1116, 1117, 1118 and 1120 in that range. 5110 - 4000 = 1110 is
        ''' not a member.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("5109")> CFOP_5109 = 5109
        <System.Xml.Serialization.XmlEnumAttribute("5110")> CFOP_5110 = 5110
        <System.Xml.Serialization.XmlEnumAttribute("5111")> CFOP_5111 = 5111
        <System.Xml.Serialization.XmlEnumAttribute("5112")> CFOP_5112 = 5112
        <System.Xml.Serialization.XmlEnumAttribute("5113")> CFOP_5113 = 5113
        <System.Xml.Serialization.XmlEnumAttribute("5114")> CFOP_5114 = 5114
        <System.Xml.Serialization.XmlEnumAttribute("5115")> CFOP_5115 = 5115
        <System.Xml.Serialization.XmlEnumAttribute("5116")> CFOP_5116 = 5116
        <System.Xml.Serialization.XmlEnumAttribute("5117")> CFOP_5117 = 5117
        <System.Xml.Serialization.XmlEnumAttribute("5118")> CFOP_5118 = 5118
        <System.Xml.Serialization.XmlEnumAttribute("5119")> CFOP_5119 = 5119
        <System.Xml.Serialization.XmlEnumAttribute("5120")> CFOP_5120 = 5120
        <System.Xml.Serialization.XmlEnumAttribute("5122")> CFOP_5122 = 5122
        <System.Xml.Serialization.XmlEnumAttribute("5123")> CFOP_5123 = 5123
        <System.Xml.Serialization.XmlEnumAttribute("5124")> CFOP_5124 = 5124
        <System.Xml.Serialization.XmlEnumAttribute("5125")> CFOP_5125 = 5125
        <System.Xml.Serialization.XmlEnumAttribute("5151")> CFOP_5151 = 5151
        <System.Xml.Serialization.XmlEnumAttribute("5152")> CFOP_5152 = 5152
        <System.Xml.Serialization.XmlEnumAttribute("5153")> CFOP_5153 = 5153
        <System.Xml.Serialization.XmlEnumAttribute("5155")> CFOP_5155 = 5155
        <System.Xml.Serialization.XmlEnumAttribute("5156")> CFOP_5156 = 5156
        ''' <summary>
        ''' 5201, 5202 and 5205 to 5210 match 6201, 6202 and 6205 to 6210 one for one. 7201, 7202,
        ''' 7205, 7206, 7207 and 7210 each give a member of this group when 2000 is subtracted.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("5201")> CFOP_5201 = 5201
        <System.Xml.Serialization.XmlEnumAttribute("5202")> CFOP_5202 = 5202
        <System.Xml.Serialization.XmlEnumAttribute("5205")> CFOP_5205 = 5205
        <System.Xml.Serialization.XmlEnumAttribute("5206")> CFOP_5206 = 5206
        <System.Xml.Serialization.XmlEnumAttribute("5207")> CFOP_5207 = 5207
        <System.Xml.Serialization.XmlEnumAttribute("5208")> CFOP_5208 = 5208
        <System.Xml.Serialization.XmlEnumAttribute("5209")> CFOP_5209 = 5209
        <System.Xml.Serialization.XmlEnumAttribute("5210")> CFOP_5210 = 5210
        ''' <summary>
        ''' 5251 to 5258 and 6251 to 6258 match eight for eight, so adding 1000 to any code in this
        ''' run gives a member.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("5251")> CFOP_5251 = 5251
        <System.Xml.Serialization.XmlEnumAttribute("5252")> CFOP_5252 = 5252
        <System.Xml.Serialization.XmlEnumAttribute("5253")> CFOP_5253 = 5253
        <System.Xml.Serialization.XmlEnumAttribute("5254")> CFOP_5254 = 5254
        <System.Xml.Serialization.XmlEnumAttribute("5255")> CFOP_5255 = 5255
        <System.Xml.Serialization.XmlEnumAttribute("5256")> CFOP_5256 = 5256
        <System.Xml.Serialization.XmlEnumAttribute("5257")> CFOP_5257 = 5257
        <System.Xml.Serialization.XmlEnumAttribute("5258")> CFOP_5258 = 5258
        ''' <summary>
        ''' 5401 to 5404 match 6401 to 6404, and 5408 to 5415 match 6408 to 6415, so inside those
        ''' two runs a shift by 1000 in either direction gives a member.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("5401")> CFOP_5401 = 5401
        <System.Xml.Serialization.XmlEnumAttribute("5402")> CFOP_5402 = 5402
        <System.Xml.Serialization.XmlEnumAttribute("5403")> CFOP_5403 = 5403
        <System.Xml.Serialization.XmlEnumAttribute("5404")> CFOP_5404 = 5404
        ''' <summary>
        ''' 5405 has no counterpart 6405 in the 6 block, which goes from 6404 straight to 6408. 5405
        ''' + 1000 therefore gives a value that is not a member.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("5405")> CFOP_5405 = 5405
        <System.Xml.Serialization.XmlEnumAttribute("5408")> CFOP_5408 = 5408
        <System.Xml.Serialization.XmlEnumAttribute("5409")> CFOP_5409 = 5409
        <System.Xml.Serialization.XmlEnumAttribute("5410")> CFOP_5410 = 5410
        <System.Xml.Serialization.XmlEnumAttribute("5411")> CFOP_5411 = 5411
        <System.Xml.Serialization.XmlEnumAttribute("5412")> CFOP_5412 = 5412
        <System.Xml.Serialization.XmlEnumAttribute("5413")> CFOP_5413 = 5413
        <System.Xml.Serialization.XmlEnumAttribute("5414")> CFOP_5414 = 5414
        <System.Xml.Serialization.XmlEnumAttribute("5415")> CFOP_5415 = 5415
        ''' <summary>
        ''' 5451 has no counterpart 6451, because the 6 block goes from 6415 to 6501. Likewise 1451
        ''' and 1452 exist, but 2451 and 2452 do not.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("5451")> CFOP_5451 = 5451
        <System.Xml.Serialization.XmlEnumAttribute("5501")> CFOP_5501 = 5501
        <System.Xml.Serialization.XmlEnumAttribute("5502")> CFOP_5502 = 5502
        <System.Xml.Serialization.XmlEnumAttribute("5503")> CFOP_5503 = 5503
        <System.Xml.Serialization.XmlEnumAttribute("5504")> CFOP_5504 = 5504
        <System.Xml.Serialization.XmlEnumAttribute("5505")> CFOP_5505 = 5505
        <System.Xml.Serialization.XmlEnumAttribute("5551")> CFOP_5551 = 5551
        <System.Xml.Serialization.XmlEnumAttribute("5552")> CFOP_5552 = 5552
        <System.Xml.Serialization.XmlEnumAttribute("5553")> CFOP_5553 = 5553
        <System.Xml.Serialization.XmlEnumAttribute("5554")> CFOP_5554 = 5554
        <System.Xml.Serialization.XmlEnumAttribute("5555")> CFOP_5555 = 5555
        <System.Xml.Serialization.XmlEnumAttribute("5556")> CFOP_5556 = 5556
        <System.Xml.Serialization.XmlEnumAttribute("5557")> CFOP_5557 = 5557
        ''' <summary>
        ''' The 5 block skips 5604 even though 1604 exists. Of 5601, 5602, 5603, 5605 and 5606, only
        ''' 5603 + 1000 = 6603 gives a member when 1000 is added.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("5601")> CFOP_5601 = 5601
        <System.Xml.Serialization.XmlEnumAttribute("5602")> CFOP_5602 = 5602
        <System.Xml.Serialization.XmlEnumAttribute("5603")> CFOP_5603 = 5603
        <System.Xml.Serialization.XmlEnumAttribute("5605")> CFOP_5605 = 5605
        <System.Xml.Serialization.XmlEnumAttribute("5606")> CFOP_5606 = 5606
        ''' <summary>
        ''' 5651 to 5667 are seventeen consecutive codes, and 6651 to 6667 match them one for one.
        ''' The 7 block keeps only 7651, 7654 and 7667 from this run, and each of those minus 2000
        ''' is a member.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("5651")> CFOP_5651 = 5651
        <System.Xml.Serialization.XmlEnumAttribute("5652")> CFOP_5652 = 5652
        <System.Xml.Serialization.XmlEnumAttribute("5653")> CFOP_5653 = 5653
        <System.Xml.Serialization.XmlEnumAttribute("5654")> CFOP_5654 = 5654
        <System.Xml.Serialization.XmlEnumAttribute("5655")> CFOP_5655 = 5655
        <System.Xml.Serialization.XmlEnumAttribute("5656")> CFOP_5656 = 5656
        <System.Xml.Serialization.XmlEnumAttribute("5657")> CFOP_5657 = 5657
        <System.Xml.Serialization.XmlEnumAttribute("5658")> CFOP_5658 = 5658
        <System.Xml.Serialization.XmlEnumAttribute("5659")> CFOP_5659 = 5659
        <System.Xml.Serialization.XmlEnumAttribute("5660")> CFOP_5660 = 5660
        <System.Xml.Serialization.XmlEnumAttribute("5661")> CFOP_5661 = 5661
        <System.Xml.Serialization.XmlEnumAttribute("5662")> CFOP_5662 = 5662
        <System.Xml.Serialization.XmlEnumAttribute("5663")> CFOP_5663 = 5663
        <System.Xml.Serialization.XmlEnumAttribute("5664")> CFOP_5664 = 5664
        <System.Xml.Serialization.XmlEnumAttribute("5665")> CFOP_5665 = 5665
        <System.Xml.Serialization.XmlEnumAttribute("5666")> CFOP_5666 = 5666
        <System.Xml.Serialization.XmlEnumAttribute("5667")> CFOP_5667 = 5667
        ''' <summary>
        ''' 5901 to 5929 is an unbroken run of twenty-nine codes, the longest run in the enum. 5901
        ''' + 1000 = 6901 works up to 5925; past that, only 5929 + 1000 = 6929 gives a member.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("5901")> CFOP_5901 = 5901
        <System.Xml.Serialization.XmlEnumAttribute("5902")> CFOP_5902 = 5902
        <System.Xml.Serialization.XmlEnumAttribute("5903")> CFOP_5903 = 5903
        <System.Xml.Serialization.XmlEnumAttribute("5904")> CFOP_5904 = 5904
        <System.Xml.Serialization.XmlEnumAttribute("5905")> CFOP_5905 = 5905
        <System.Xml.Serialization.XmlEnumAttribute("5906")> CFOP_5906 = 5906
        <System.Xml.Serialization.XmlEnumAttribute("5907")> CFOP_5907 = 5907
        <System.Xml.Serialization.XmlEnumAttribute("5908")> CFOP_5908 = 5908
        <System.Xml.Serialization.XmlEnumAttribute("5909")> CFOP_5909 = 5909
        <System.Xml.Serialization.XmlEnumAttribute("5910")> CFOP_5910 = 5910
        <System.Xml.Serialization.XmlEnumAttribute("5911")> CFOP_5911 = 5911
        <System.Xml.Serialization.XmlEnumAttribute("5912")> CFOP_5912 = 5912
        <System.Xml.Serialization.XmlEnumAttribute("5913")> CFOP_5913 = 5913
        <System.Xml.Serialization.XmlEnumAttribute("5914")> CFOP_5914 = 5914
        <System.Xml.Serialization.XmlEnumAttribute("5915")> CFOP_5915 = 5915
        <System.Xml.Serialization.XmlEnumAttribute("5916")> CFOP_5916 = 5916
        <System.Xml.Serialization.XmlEnumAttribute("5917")> CFOP_5917 = 5917
        <System.Xml.Serialization.XmlEnumAttribute("5918")> CFOP_5918 = 5918
        <System.Xml.Serialization.XmlEnumAttribute("5919")> CFOP_5919 = 5919
        <System.Xml.Serialization.XmlEnumAttribute("5920")> CFOP_5920 = 5920
        <System.Xml.Serialization.XmlEnumAttribute("5921")> CFOP_5921 = 5921
        <System.Xml.Serialization.XmlEnumAttribute("5922")> CFOP_5922 = 5922
        <System.Xml.Serialization.XmlEnumAttribute("5923")> CFOP_5923 = 5923
        <System.Xml.Serialization.XmlEnumAttribute("5924")> CFOP_5924 = 5924
        <System.Xml.Serialization.XmlEnumAttribute("5925")> CFOP_5925 = 5925
        <System.Xml.Serialization.XmlEnumAttribute("5926")> CFOP_5926 = 5926
        ''' <summary>
        ''' 5927, 5928 and 5929 have no counterpart in the 1 or 2 blocks, whose runs stop at 1926
        ''' and 2925, so subtracting 4000 or 3000 from them gives values that are not members.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("5927")> CFOP_5927 = 5927
        <System.Xml.Serialization.XmlEnumAttribute("5928")> CFOP_5928 = 5928
        <System.Xml.Serialization.XmlEnumAttribute("5929")> CFOP_5929 = 5929
        <System.Xml.Serialization.XmlEnumAttribute("5931")> CFOP_5931 = 5931
        <System.Xml.Serialization.XmlEnumAttribute("5932")> CFOP_5932 = 5932
        <System.Xml.Serialization.XmlEnumAttribute("5933")> CFOP_5933 = 5933
        <System.Xml.Serialization.XmlEnumAttribute("5934")> CFOP_5934 = 5934
        ''' <summary>
        ''' Nothing lies between 5949 and 6101, and likewise nothing between 1949 and 2101, 2949 and
        ''' 3101, or 6949 and 7101, so no value whose last three digits are from 950 to 999 or from
        ''' 000 to 100 is a member.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("5949")> CFOP_5949 = 5949
        ''' <summary>
        ''' The 6 block has 118 members against 125 in the 5 block: it lacks nine 5 codes, 5405,
        ''' 5451, 5601, 5602, 5605, 5606, 5926, 5927 and 5928, and adds two of its own, 6107 and
        ''' 6108. Every other 6 code minus 1000 is a member, and every other 5 code plus 1000 is a
        ''' member.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("6101")> CFOP_6101 = 6101
        <System.Xml.Serialization.XmlEnumAttribute("6102")> CFOP_6102 = 6102
        <System.Xml.Serialization.XmlEnumAttribute("6103")> CFOP_6103 = 6103
        <System.Xml.Serialization.XmlEnumAttribute("6104")> CFOP_6104 = 6104
        <System.Xml.Serialization.XmlEnumAttribute("6105")> CFOP_6105 = 6105
        <System.Xml.Serialization.XmlEnumAttribute("6106")> CFOP_6106 = 6106
        ''' <summary>
        ''' 6107 and 6108 have no counterpart starting with 5, because the 5 block goes from 5106 to
        ''' 5109. Subtracting 1000 from a 6 code can therefore give a value that is not a member.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("6107")> CFOP_6107 = 6107
        <System.Xml.Serialization.XmlEnumAttribute("6108")> CFOP_6108 = 6108
        <System.Xml.Serialization.XmlEnumAttribute("6109")> CFOP_6109 = 6109
        <System.Xml.Serialization.XmlEnumAttribute("6110")> CFOP_6110 = 6110
        <System.Xml.Serialization.XmlEnumAttribute("6111")> CFOP_6111 = 6111
        <System.Xml.Serialization.XmlEnumAttribute("6112")> CFOP_6112 = 6112
        <System.Xml.Serialization.XmlEnumAttribute("6113")> CFOP_6113 = 6113
        <System.Xml.Serialization.XmlEnumAttribute("6114")> CFOP_6114 = 6114
        <System.Xml.Serialization.XmlEnumAttribute("6115")> CFOP_6115 = 6115
        <System.Xml.Serialization.XmlEnumAttribute("6116")> CFOP_6116 = 6116
        <System.Xml.Serialization.XmlEnumAttribute("6117")> CFOP_6117 = 6117
        <System.Xml.Serialization.XmlEnumAttribute("6118")> CFOP_6118 = 6118
        <System.Xml.Serialization.XmlEnumAttribute("6119")> CFOP_6119 = 6119
        <System.Xml.Serialization.XmlEnumAttribute("6120")> CFOP_6120 = 6120
        <System.Xml.Serialization.XmlEnumAttribute("6122")> CFOP_6122 = 6122
        <System.Xml.Serialization.XmlEnumAttribute("6123")> CFOP_6123 = 6123
        <System.Xml.Serialization.XmlEnumAttribute("6124")> CFOP_6124 = 6124
        <System.Xml.Serialization.XmlEnumAttribute("6125")> CFOP_6125 = 6125
        <System.Xml.Serialization.XmlEnumAttribute("6151")> CFOP_6151 = 6151
        <System.Xml.Serialization.XmlEnumAttribute("6152")> CFOP_6152 = 6152
        <System.Xml.Serialization.XmlEnumAttribute("6153")> CFOP_6153 = 6153
        <System.Xml.Serialization.XmlEnumAttribute("6155")> CFOP_6155 = 6155
        <System.Xml.Serialization.XmlEnumAttribute("6156")> CFOP_6156 = 6156
        <System.Xml.Serialization.XmlEnumAttribute("6201")> CFOP_6201 = 6201
        <System.Xml.Serialization.XmlEnumAttribute("6202")> CFOP_6202 = 6202
        <System.Xml.Serialization.XmlEnumAttribute("6205")> CFOP_6205 = 6205
        <System.Xml.Serialization.XmlEnumAttribute("6206")> CFOP_6206 = 6206
        <System.Xml.Serialization.XmlEnumAttribute("6207")> CFOP_6207 = 6207
        <System.Xml.Serialization.XmlEnumAttribute("6208")> CFOP_6208 = 6208
        <System.Xml.Serialization.XmlEnumAttribute("6209")> CFOP_6209 = 6209
        <System.Xml.Serialization.XmlEnumAttribute("6210")> CFOP_6210 = 6210
        <System.Xml.Serialization.XmlEnumAttribute("6251")> CFOP_6251 = 6251
        <System.Xml.Serialization.XmlEnumAttribute("6252")> CFOP_6252 = 6252
        <System.Xml.Serialization.XmlEnumAttribute("6253")> CFOP_6253 = 6253
        <System.Xml.Serialization.XmlEnumAttribute("6254")> CFOP_6254 = 6254
        <System.Xml.Serialization.XmlEnumAttribute("6255")> CFOP_6255 = 6255
        <System.Xml.Serialization.XmlEnumAttribute("6256")> CFOP_6256 = 6256
        <System.Xml.Serialization.XmlEnumAttribute("6257")> CFOP_6257 = 6257
        <System.Xml.Serialization.XmlEnumAttribute("6258")> CFOP_6258 = 6258
        <System.Xml.Serialization.XmlEnumAttribute("6401")> CFOP_6401 = 6401
        <System.Xml.Serialization.XmlEnumAttribute("6402")> CFOP_6402 = 6402
        <System.Xml.Serialization.XmlEnumAttribute("6403")> CFOP_6403 = 6403
        <System.Xml.Serialization.XmlEnumAttribute("6404")> CFOP_6404 = 6404
        <System.Xml.Serialization.XmlEnumAttribute("6408")> CFOP_6408 = 6408
        <System.Xml.Serialization.XmlEnumAttribute("6409")> CFOP_6409 = 6409
        <System.Xml.Serialization.XmlEnumAttribute("6410")> CFOP_6410 = 6410
        <System.Xml.Serialization.XmlEnumAttribute("6411")> CFOP_6411 = 6411
        <System.Xml.Serialization.XmlEnumAttribute("6412")> CFOP_6412 = 6412
        <System.Xml.Serialization.XmlEnumAttribute("6413")> CFOP_6413 = 6413
        <System.Xml.Serialization.XmlEnumAttribute("6414")> CFOP_6414 = 6414
        <System.Xml.Serialization.XmlEnumAttribute("6415")> CFOP_6415 = 6415
        <System.Xml.Serialization.XmlEnumAttribute("6501")> CFOP_6501 = 6501
        <System.Xml.Serialization.XmlEnumAttribute("6502")> CFOP_6502 = 6502
        <System.Xml.Serialization.XmlEnumAttribute("6503")> CFOP_6503 = 6503
        <System.Xml.Serialization.XmlEnumAttribute("6504")> CFOP_6504 = 6504
        <System.Xml.Serialization.XmlEnumAttribute("6505")> CFOP_6505 = 6505
        <System.Xml.Serialization.XmlEnumAttribute("6551")> CFOP_6551 = 6551
        <System.Xml.Serialization.XmlEnumAttribute("6552")> CFOP_6552 = 6552
        <System.Xml.Serialization.XmlEnumAttribute("6553")> CFOP_6553 = 6553
        <System.Xml.Serialization.XmlEnumAttribute("6554")> CFOP_6554 = 6554
        <System.Xml.Serialization.XmlEnumAttribute("6555")> CFOP_6555 = 6555
        <System.Xml.Serialization.XmlEnumAttribute("6556")> CFOP_6556 = 6556
        <System.Xml.Serialization.XmlEnumAttribute("6557")> CFOP_6557 = 6557
        ''' <summary>
        ''' The 6 block has no 6601, 6602, 6605 or 6606, even though 5601, 5602, 5605 and 5606 exist
        ''' in the 5 block. 6603 is the only code below 6650 in this range.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("6603")> CFOP_6603 = 6603
        <System.Xml.Serialization.XmlEnumAttribute("6651")> CFOP_6651 = 6651
        <System.Xml.Serialization.XmlEnumAttribute("6652")> CFOP_6652 = 6652
        <System.Xml.Serialization.XmlEnumAttribute("6653")> CFOP_6653 = 6653
        <System.Xml.Serialization.XmlEnumAttribute("6654")> CFOP_6654 = 6654
        <System.Xml.Serialization.XmlEnumAttribute("6655")> CFOP_6655 = 6655
        <System.Xml.Serialization.XmlEnumAttribute("6656")> CFOP_6656 = 6656
        <System.Xml.Serialization.XmlEnumAttribute("6657")> CFOP_6657 = 6657
        <System.Xml.Serialization.XmlEnumAttribute("6658")> CFOP_6658 = 6658
        <System.Xml.Serialization.XmlEnumAttribute("6659")> CFOP_6659 = 6659
        <System.Xml.Serialization.XmlEnumAttribute("6660")> CFOP_6660 = 6660
        <System.Xml.Serialization.XmlEnumAttribute("6661")> CFOP_6661 = 6661
        <System.Xml.Serialization.XmlEnumAttribute("6662")> CFOP_6662 = 6662
        <System.Xml.Serialization.XmlEnumAttribute("6663")> CFOP_6663 = 6663
        <System.Xml.Serialization.XmlEnumAttribute("6664")> CFOP_6664 = 6664
        <System.Xml.Serialization.XmlEnumAttribute("6665")> CFOP_6665 = 6665
        <System.Xml.Serialization.XmlEnumAttribute("6666")> CFOP_6666 = 6666
        <System.Xml.Serialization.XmlEnumAttribute("6667")> CFOP_6667 = 6667
        <System.Xml.Serialization.XmlEnumAttribute("6901")> CFOP_6901 = 6901
        <System.Xml.Serialization.XmlEnumAttribute("6902")> CFOP_6902 = 6902
        <System.Xml.Serialization.XmlEnumAttribute("6903")> CFOP_6903 = 6903
        <System.Xml.Serialization.XmlEnumAttribute("6904")> CFOP_6904 = 6904
        <System.Xml.Serialization.XmlEnumAttribute("6905")> CFOP_6905 = 6905
        <System.Xml.Serialization.XmlEnumAttribute("6906")> CFOP_6906 = 6906
        <System.Xml.Serialization.XmlEnumAttribute("6907")> CFOP_6907 = 6907
        <System.Xml.Serialization.XmlEnumAttribute("6908")> CFOP_6908 = 6908
        <System.Xml.Serialization.XmlEnumAttribute("6909")> CFOP_6909 = 6909
        <System.Xml.Serialization.XmlEnumAttribute("6910")> CFOP_6910 = 6910
        <System.Xml.Serialization.XmlEnumAttribute("6911")> CFOP_6911 = 6911
        <System.Xml.Serialization.XmlEnumAttribute("6912")> CFOP_6912 = 6912
        <System.Xml.Serialization.XmlEnumAttribute("6913")> CFOP_6913 = 6913
        <System.Xml.Serialization.XmlEnumAttribute("6914")> CFOP_6914 = 6914
        <System.Xml.Serialization.XmlEnumAttribute("6915")> CFOP_6915 = 6915
        <System.Xml.Serialization.XmlEnumAttribute("6916")> CFOP_6916 = 6916
        <System.Xml.Serialization.XmlEnumAttribute("6917")> CFOP_6917 = 6917
        <System.Xml.Serialization.XmlEnumAttribute("6918")> CFOP_6918 = 6918
        <System.Xml.Serialization.XmlEnumAttribute("6919")> CFOP_6919 = 6919
        <System.Xml.Serialization.XmlEnumAttribute("6920")> CFOP_6920 = 6920
        <System.Xml.Serialization.XmlEnumAttribute("6921")> CFOP_6921 = 6921
        <System.Xml.Serialization.XmlEnumAttribute("6922")> CFOP_6922 = 6922
        <System.Xml.Serialization.XmlEnumAttribute("6923")> CFOP_6923 = 6923
        <System.Xml.Serialization.XmlEnumAttribute("6924")> CFOP_6924 = 6924
        <System.Xml.Serialization.XmlEnumAttribute("6925")> CFOP_6925 = 6925
        ''' <summary>
        ''' 6929 follows 6925 with nothing from 6926 to 6928, while the 5 block runs from 5925 to
        ''' 5929 without a gap. 5926 + 1000 = 6926 is therefore not a member.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("6929")> CFOP_6929 = 6929
        <System.Xml.Serialization.XmlEnumAttribute("6931")> CFOP_6931 = 6931
        <System.Xml.Serialization.XmlEnumAttribute("6932")> CFOP_6932 = 6932
        <System.Xml.Serialization.XmlEnumAttribute("6933")> CFOP_6933 = 6933
        <System.Xml.Serialization.XmlEnumAttribute("6934")> CFOP_6934 = 6934
        <System.Xml.Serialization.XmlEnumAttribute("6949")> CFOP_6949 = 6949
        ''' <summary>
        ''' Codes starting with 7 mirror only part of the 3 block. 7210, 7654 and 7667 have no
        ''' counterpart starting with 3, and 3126, 3128 and 3301 have none starting with 7. 3101 +
        ''' 4000 = 7101 is a member, but 3126 + 4000 = 7126 is not.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("7101")> CFOP_7101 = 7101
        <System.Xml.Serialization.XmlEnumAttribute("7102")> CFOP_7102 = 7102
        ''' <summary>
        ''' 7105 and 7106 have no counterpart in the 3 block, which goes from 3102 to 3126, so 7105
        ''' - 4000 = 3105 is not a member, while 7105 - 2000 = 5105 is.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("7105")> CFOP_7105 = 7105
        <System.Xml.Serialization.XmlEnumAttribute("7106")> CFOP_7106 = 7106
        ''' <summary>
        ''' 7127 - 4000 = 3127 is a member, but 7127 - 2000 = 5127 is not, since the 5 block goes
        ''' from 5125 to 5151. 7211 and 7930 behave the same way: 3211 and 3930 exist, 5211 and 5930
        ''' do not.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("7127")> CFOP_7127 = 7127
        <System.Xml.Serialization.XmlEnumAttribute("7201")> CFOP_7201 = 7201
        <System.Xml.Serialization.XmlEnumAttribute("7202")> CFOP_7202 = 7202
        <System.Xml.Serialization.XmlEnumAttribute("7205")> CFOP_7205 = 7205
        <System.Xml.Serialization.XmlEnumAttribute("7206")> CFOP_7206 = 7206
        <System.Xml.Serialization.XmlEnumAttribute("7207")> CFOP_7207 = 7207
        <System.Xml.Serialization.XmlEnumAttribute("7210")> CFOP_7210 = 7210
        <System.Xml.Serialization.XmlEnumAttribute("7211")> CFOP_7211 = 7211
        <System.Xml.Serialization.XmlEnumAttribute("7251")> CFOP_7251 = 7251
        <System.Xml.Serialization.XmlEnumAttribute("7501")> CFOP_7501 = 7501
        <System.Xml.Serialization.XmlEnumAttribute("7551")> CFOP_7551 = 7551
        <System.Xml.Serialization.XmlEnumAttribute("7553")> CFOP_7553 = 7553
        ''' <summary>
        ''' 7551, 7553 and 7556 match 3551, 3553 and 3556 one for one, so in this range subtracting
        ''' 4000 from a 7 code always gives a member.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("7556")> CFOP_7556 = 7556
        <System.Xml.Serialization.XmlEnumAttribute("7651")> CFOP_7651 = 7651
        <System.Xml.Serialization.XmlEnumAttribute("7654")> CFOP_7654 = 7654
        <System.Xml.Serialization.XmlEnumAttribute("7667")> CFOP_7667 = 7667
        ''' <summary>
        ''' 7930 and 7949 are the only 7 codes above 7667. 7930 - 4000 = 3930 and 7949 - 4000 = 3949
        ''' are both members.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("7930")> CFOP_7930 = 7930
        ''' <summary>
        ''' 7949 is the largest value in the enum. The members are kept in ascending numeric order.
        ''' The order has no effect on serialization or on the numeric values, but it shows at a
        ''' glance whether a code is already present. Two members with the same number would make
        ''' conversions from that number ambiguous, since [Enum].GetName and ToString may return
        ''' either name for a shared value.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("7949")> CFOP_7949 = 7949
    End Enum

End Namespace
