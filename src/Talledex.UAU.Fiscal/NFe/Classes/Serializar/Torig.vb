' Declares two enums that XmlSerializer uses to read and write fields in the nfe namespace as
' fixed text codes. Each member's XmlEnum attribute gives the exact text that is written and
' accepted. In both enums, a member's integer value equals that text read as a number. Torig is an
' anonymous schema type with nine codes. Tpais has both a three-digit and a zero-padded four-digit
' spelling for some of its codes.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar

    ''' <summary>
    ''' Text is matched exactly against the XmlEnum strings "0" to "8". Any other text, such as "9"
    ''' or " 1", makes XmlSerializer throw instead of falling back to a default. Each member is
    ''' assigned the number of its text, so converting a member to an integer gives back the digit
    ''' in the XML: Orig_3 is 3 and is written as "3". AnonymousType:=True marks the type as
    ''' declared inline within its schema element. ComVisible(False) keeps it out of COM interop.
    ''' </summary>
    <System.SerializableAttribute()>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/nfe")>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Enum Torig

        ''' <remarks/>
        <XmlEnum("0")>
        Orig_0 = 0

        ''' <remarks/>
        <XmlEnum("1")>
        Orig_1 = 1

        ''' <remarks/>
        <XmlEnum("2")>
        Orig_2 = 2

        ''' <remarks/>
        <XmlEnum("3")>
        Orig_3 = 3

        ''' <remarks/>
        <XmlEnum("4")>
        Orig_4 = 4

        ''' <remarks/>
        <XmlEnum("5")>
        Orig_5 = 5

        ''' <remarks/>
        <XmlEnum("6")>
        Orig_6 = 6

        ''' <remarks/>
        <XmlEnum("7")>
        Orig_7 = 7

        ''' <remarks/>
        <XmlEnum("8")>
        Orig_8 = 8
    End Enum

    ''' <summary>
    ''' Twenty-eight codes appear twice, once as a three-digit string and once zero-padded to four
    ''' digits. For example, "132" maps to Pais_132 and "0132" maps to Pais_0132, and both members
    ''' hold the integer 132. Once parsed into a Tpais value, the two cannot be told apart: a
    ''' comparison with Pais_132 is also true for Pais_0132. Code must therefore not rely on the
    ''' member to recall which spelling was read. IncludeInSchema:=False leaves this type out of any
    ''' XML schema exported from these classes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/nfe", IncludeInSchema:=False)>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Enum Tpais

        ''' <remarks/>
        <XmlEnum("132")>
        Pais_132 = 132

        ''' <remarks/>
        <XmlEnum("175")>
        Pais_175 = 175

        ''' <remarks/>
        <XmlEnum("230")>
        Pais_230 = 230

        ''' <remarks/>
        <XmlEnum("310")>
        Pais_310 = 310

        ''' <remarks/>
        <XmlEnum("370")>
        Pais_370 = 370

        ''' <remarks/>
        <XmlEnum("400")>
        Pais_400 = 400

        ''' <remarks/>
        <XmlEnum("418")>
        Pais_418 = 418

        ''' <remarks/>
        <XmlEnum("434")>
        Pais_434 = 434

        ''' <remarks/>
        <XmlEnum("477")>
        Pais_477 = 477

        ''' <remarks/>
        <XmlEnum("531")>
        Pais_531 = 531

        ''' <remarks/>
        <XmlEnum("590")>
        Pais_590 = 590

        ''' <remarks/>
        <XmlEnum("639")>
        Pais_639 = 639

        ''' <remarks/>
        <XmlEnum("647")>
        Pais_647 = 647

        ''' <remarks/>
        <XmlEnum("655")>
        Pais_655 = 655

        ''' <remarks/>
        <XmlEnum("698")>
        Pais_698 = 698

        ''' <remarks/>
        <XmlEnum("728")>
        Pais_728 = 728

        ''' <remarks/>
        <XmlEnum("736")>
        Pais_736 = 736

        ''' <remarks/>
        <XmlEnum("779")>
        Pais_779 = 779

        ''' <remarks/>
        <XmlEnum("809")>
        Pais_809 = 809

        ''' <remarks/>
        <XmlEnum("817")>
        Pais_817 = 817

        ''' <remarks/>
        <XmlEnum("833")>
        Pais_833 = 833

        ''' <remarks/>
        <XmlEnum("850")>
        Pais_850 = 850

        ''' <remarks/>
        <XmlEnum("876")>
        Pais_876 = 876

        ''' <remarks/>
        <XmlEnum("884")>
        Pais_884 = 884

        ''' <remarks/>
        <XmlEnum("906")>
        Pais_906 = 906

        ''' <remarks/>
        <XmlEnum("930")>
        Pais_930 = 930

        ''' <remarks/>
        <XmlEnum("973")>
        Pais_973 = 973

        ''' <remarks/>
        <XmlEnum("981")>
        Pais_981 = 981

        ''' <remarks/>
        <XmlEnum("0132")>
        Pais_0132 = 132

        ''' <remarks/>
        <XmlEnum("0175")>
        Pais_0175 = 175

        ''' <remarks/>
        <XmlEnum("0230")>
        Pais_0230 = 230

        ''' <remarks/>
        <XmlEnum("0310")>
        Pais_0310 = 310

        ''' <remarks/>
        <XmlEnum("0370")>
        Pais_0370 = 370

        ''' <remarks/>
        <XmlEnum("0400")>
        Pais_0400 = 400

        ''' <remarks/>
        <XmlEnum("0418")>
        Pais_0418 = 418

        ''' <remarks/>
        <XmlEnum("0434")>
        Pais_0434 = 434

        ''' <remarks/>
        <XmlEnum("0477")>
        Pais_0477 = 477

        ''' <remarks/>
        <XmlEnum("0531")>
        Pais_0531 = 531

        ''' <remarks/>
        <XmlEnum("0590")>
        Pais_0590 = 590

        ''' <remarks/>
        <XmlEnum("0639")>
        Pais_0639 = 639

        ''' <remarks/>
        <XmlEnum("0647")>
        Pais_0647 = 647

        ''' <remarks/>
        <XmlEnum("0655")>
        Pais_0655 = 655

        ''' <remarks/>
        <XmlEnum("0698")>
        Pais_0698 = 698

        ''' <remarks/>
        <XmlEnum("0728")>
        Pais_0728 = 728

        ''' <remarks/>
        <XmlEnum("0736")>
        Pais_0736 = 736

        ''' <remarks/>
        <XmlEnum("0779")>
        Pais_0779 = 779

        ''' <remarks/>
        <XmlEnum("0809")>
        Pais_0809 = 809

        ''' <remarks/>
        <XmlEnum("0817")>
        Pais_0817 = 817

        ''' <remarks/>
        <XmlEnum("0833")>
        Pais_0833 = 833

        ''' <remarks/>
        <XmlEnum("0850")>
        Pais_0850 = 850

        ''' <remarks/>
        <XmlEnum("0876")>
        Pais_0876 = 876

        ''' <remarks/>
        <XmlEnum("0884")>
        Pais_0884 = 884

        ''' <remarks/>
        <XmlEnum("0906")>
        Pais_0906 = 906

        ''' <remarks/>
        <XmlEnum("0930")>
        Pais_0930 = 930

        ''' <remarks/>
        <XmlEnum("0973")>
        Pais_0973 = 973

        ''' <remarks/>
        <XmlEnum("0981")>
        Pais_0981 = 981

        ''' <remarks/>
        <XmlEnum("1015")>
        Pais_1015 = 1015

        ''' <remarks/>
        <XmlEnum("1058")>
        Pais_1058 = 1058

        ''' <remarks/>
        <XmlEnum("1082")>
        Pais_1082 = 1082

        ''' <remarks/>
        <XmlEnum("1112")>
        Pais_1112 = 1112

        ''' <remarks/>
        <XmlEnum("1155")>
        Pais_1155 = 1155

        ''' <remarks/>
        <XmlEnum("1198")>
        Pais_1198 = 1198

        ''' <remarks/>
        <XmlEnum("1279")>
        Pais_1279 = 1279

        ''' <remarks/>
        <XmlEnum("1376")>
        Pais_1376 = 1376

        ''' <remarks/>
        <XmlEnum("1414")>
        Pais_1414 = 1414

        ''' <remarks/>
        <XmlEnum("1457")>
        Pais_1457 = 1457

        ''' <remarks/>
        <XmlEnum("1490")>
        Pais_1490 = 1490

        ''' <remarks/>
        <XmlEnum("1504")>
        Pais_1504 = 1504

        ''' <remarks/>
        <XmlEnum("1508")>
        Pais_1508 = 1508

        ''' <remarks/>
        <XmlEnum("1511")>
        Pais_1511 = 1511

        ''' <remarks/>
        <XmlEnum("1538")>
        Pais_1538 = 1538

        ''' <remarks/>
        <XmlEnum("1546")>
        Pais_1546 = 1546

        ''' <remarks/>
        <XmlEnum("1589")>
        Pais_1589 = 1589

        ''' <remarks/>
        <XmlEnum("1600")>
        Pais_1600 = 1600

        ''' <remarks/>
        <XmlEnum("1619")>
        Pais_1619 = 1619

        ''' <remarks/>
        <XmlEnum("1635")>
        Pais_1635 = 1635

        ''' <remarks/>
        <XmlEnum("1651")>
        Pais_1651 = 1651

        ''' <remarks/>
        <XmlEnum("1694")>
        Pais_1694 = 1694

        ''' <remarks/>
        <XmlEnum("1732")>
        Pais_1732 = 1732

        ''' <remarks/>
        <XmlEnum("1775")>
        Pais_1775 = 1775

        ''' <remarks/>
        <XmlEnum("1830")>
        Pais_1830 = 1830

        ''' <remarks/>
        <XmlEnum("1872")>
        Pais_1872 = 1872

        ''' <remarks/>
        <XmlEnum("1902")>
        Pais_1902 = 1902

        ''' <remarks/>
        <XmlEnum("1937")>
        Pais_1937 = 1937

        ''' <remarks/>
        <XmlEnum("1953")>
        Pais_1953 = 1953

        ''' <remarks/>
        <XmlEnum("1961")>
        Pais_1961 = 1961

        ''' <remarks/>
        <XmlEnum("1988")>
        Pais_1988 = 1988

        ''' <remarks/>
        <XmlEnum("1996")>
        Pais_1996 = 1996

        ''' <remarks/>
        <XmlEnum("2291")>
        Pais_2291 = 2291

        ''' <remarks/>
        <XmlEnum("2321")>
        Pais_2321 = 2321

        ''' <remarks/>
        <XmlEnum("2356")>
        Pais_2356 = 2356

        ''' <remarks/>
        <XmlEnum("2399")>
        Pais_2399 = 2399

        ''' <remarks/>
        <XmlEnum("2402")>
        Pais_2402 = 2402

        ''' <remarks/>
        <XmlEnum("2437")>
        Pais_2437 = 2437

        ''' <remarks/>
        <XmlEnum("2445")>
        Pais_2445 = 2445

        ''' <remarks/>
        <XmlEnum("2453")>
        Pais_2453 = 2453

        ''' <remarks/>
        <XmlEnum("2461")>
        Pais_2461 = 2461

        ''' <remarks/>
        <XmlEnum("2470")>
        Pais_2470 = 2470

        ''' <remarks/>
        <XmlEnum("2496")>
        Pais_2496 = 2496

        ''' <remarks/>
        <XmlEnum("2518")>
        Pais_2518 = 2518

        ''' <remarks/>
        <XmlEnum("2534")>
        Pais_2534 = 2534

        ''' <remarks/>
        <XmlEnum("2550")>
        Pais_2550 = 2550

        ''' <remarks/>
        <XmlEnum("2593")>
        Pais_2593 = 2593

        ''' <remarks/>
        <XmlEnum("2674")>
        Pais_2674 = 2674

        ''' <remarks/>
        <XmlEnum("2712")>
        Pais_2712 = 2712

        ''' <remarks/>
        <XmlEnum("2755")>
        Pais_2755 = 2755

        ''' <remarks/>
        <XmlEnum("2810")>
        Pais_2810 = 2810

        ''' <remarks/>
        <XmlEnum("2852")>
        Pais_2852 = 2852

        ''' <remarks/>
        <XmlEnum("2895")>
        Pais_2895 = 2895

        ''' <remarks/>
        <XmlEnum("2917")>
        Pais_2917 = 2917

        ''' <remarks/>
        <XmlEnum("2933")>
        Pais_2933 = 2933

        ''' <remarks/>
        <XmlEnum("2976")>
        Pais_2976 = 2976

        ''' <remarks/>
        <XmlEnum("3018")>
        Pais_3018 = 3018

        ''' <remarks/>
        <XmlEnum("3050")>
        Pais_3050 = 3050

        ''' <remarks/>
        <XmlEnum("3093")>
        Pais_3093 = 3093

        ''' <remarks/>
        <XmlEnum("3131")>
        Pais_3131 = 3131

        ''' <remarks/>
        <XmlEnum("3174")>
        Pais_3174 = 3174

        ''' <remarks/>
        <XmlEnum("3255")>
        Pais_3255 = 3255

        ''' <remarks/>
        <XmlEnum("3298")>
        Pais_3298 = 3298

        ''' <remarks/>
        <XmlEnum("3310")>
        Pais_3310 = 3310

        ''' <remarks/>
        <XmlEnum("3344")>
        Pais_3344 = 3344

        ''' <remarks/>
        <XmlEnum("3379")>
        Pais_3379 = 3379

        ''' <remarks/>
        <XmlEnum("3417")>
        Pais_3417 = 3417

        ''' <remarks/>
        <XmlEnum("3450")>
        Pais_3450 = 3450

        ''' <remarks/>
        <XmlEnum("3514")>
        Pais_3514 = 3514

        ''' <remarks/>
        <XmlEnum("3557")>
        Pais_3557 = 3557

        ''' <remarks/>
        <XmlEnum("3573")>
        Pais_3573 = 3573

        ''' <remarks/>
        <XmlEnum("3595")>
        Pais_3595 = 3595

        ''' <remarks/>
        <XmlEnum("3611")>
        Pais_3611 = 3611

        ''' <remarks/>
        <XmlEnum("3654")>
        Pais_3654 = 3654

        ''' <remarks/>
        <XmlEnum("3697")>
        Pais_3697 = 3697

        ''' <remarks/>
        <XmlEnum("3727")>
        Pais_3727 = 3727

        ''' <remarks/>
        <XmlEnum("3751")>
        Pais_3751 = 3751

        ''' <remarks/>
        <XmlEnum("3794")>
        Pais_3794 = 3794

        ''' <remarks/>
        <XmlEnum("3832")>
        Pais_3832 = 3832

        ''' <remarks/>
        <XmlEnum("3867")>
        Pais_3867 = 3867

        ''' <remarks/>
        <XmlEnum("3913")>
        Pais_3913 = 3913

        ''' <remarks/>
        <XmlEnum("3964")>
        Pais_3964 = 3964

        ''' <remarks/>
        <XmlEnum("3999")>
        Pais_3999 = 3999

        ''' <remarks/>
        <XmlEnum("4030")>
        Pais_4030 = 4030

        ''' <remarks/>
        <XmlEnum("4111")>
        Pais_4111 = 4111

        ''' <remarks/>
        <XmlEnum("4200")>
        Pais_4200 = 4200

        ''' <remarks/>
        <XmlEnum("4235")>
        Pais_4235 = 4235

        ''' <remarks/>
        <XmlEnum("4260")>
        Pais_4260 = 4260

        ''' <remarks/>
        <XmlEnum("4278")>
        Pais_4278 = 4278

        ''' <remarks/>
        <XmlEnum("4316")>
        Pais_4316 = 4316

        ''' <remarks/>
        <XmlEnum("4340")>
        Pais_4340 = 4340

        ''' <remarks/>
        <XmlEnum("4383")>
        Pais_4383 = 4383

        ''' <remarks/>
        <XmlEnum("4405")>
        Pais_4405 = 4405

        ''' <remarks/>
        <XmlEnum("4421")>
        Pais_4421 = 4421

        ''' <remarks/>
        <XmlEnum("4456")>
        Pais_4456 = 4456

        ''' <remarks/>
        <XmlEnum("4472")>
        Pais_4472 = 4472

        ''' <remarks/>
        <XmlEnum("4499")>
        Pais_4499 = 4499

        ''' <remarks/>
        <XmlEnum("4502")>
        Pais_4502 = 4502

        ''' <remarks/>
        <XmlEnum("4525")>
        Pais_4525 = 4525

        ''' <remarks/>
        <XmlEnum("4553")>
        Pais_4553 = 4553

        ''' <remarks/>
        <XmlEnum("4588")>
        Pais_4588 = 4588

        ''' <remarks/>
        <XmlEnum("4618")>
        Pais_4618 = 4618

        ''' <remarks/>
        <XmlEnum("4642")>
        Pais_4642 = 4642

        ''' <remarks/>
        <XmlEnum("4677")>
        Pais_4677 = 4677

        ''' <remarks/>
        <XmlEnum("4723")>
        Pais_4723 = 4723

        ''' <remarks/>
        <XmlEnum("4740")>
        Pais_4740 = 4740

        ''' <remarks/>
        <XmlEnum("4766")>
        Pais_4766 = 4766

        ''' <remarks/>
        <XmlEnum("4774")>
        Pais_4774 = 4774

        ''' <remarks/>
        <XmlEnum("4855")>
        Pais_4855 = 4855

        ''' <remarks/>
        <XmlEnum("4880")>
        Pais_4880 = 4880

        ''' <remarks/>
        <XmlEnum("4885")>
        Pais_4885 = 4885

        ''' <remarks/>
        <XmlEnum("4901")>
        Pais_4901 = 4901

        ''' <remarks/>
        <XmlEnum("4936")>
        Pais_4936 = 4936

        ''' <remarks/>
        <XmlEnum("4944")>
        Pais_4944 = 4944

        ''' <remarks/>
        <XmlEnum("4952")>
        Pais_4952 = 4952

        ''' <remarks/>
        <XmlEnum("4979")>
        Pais_4979 = 4979

        ''' <remarks/>
        <XmlEnum("4985")>
        Pais_4985 = 4985

        ''' <remarks/>
        <XmlEnum("4995")>
        Pais_4995 = 4995

        ''' <remarks/>
        <XmlEnum("5010")>
        Pais_5010 = 5010

        ''' <remarks/>
        <XmlEnum("5053")>
        Pais_5053 = 5053

        ''' <remarks/>
        <XmlEnum("5070")>
        Pais_5070 = 5070

        ''' <remarks/>
        <XmlEnum("5088")>
        Pais_5088 = 5088

        ''' <remarks/>
        <XmlEnum("5118")>
        Pais_5118 = 5118

        ''' <remarks/>
        <XmlEnum("5177")>
        Pais_5177 = 5177

        ''' <remarks/>
        <XmlEnum("5215")>
        Pais_5215 = 5215

        ''' <remarks/>
        <XmlEnum("5258")>
        Pais_5258 = 5258

        ''' <remarks/>
        <XmlEnum("5282")>
        Pais_5282 = 5282

        ''' <remarks/>
        <XmlEnum("5312")>
        Pais_5312 = 5312

        ''' <remarks/>
        <XmlEnum("5355")>
        Pais_5355 = 5355

        ''' <remarks/>
        <XmlEnum("5380")>
        Pais_5380 = 5380

        ''' <remarks/>
        <XmlEnum("5428")>
        Pais_5428 = 5428

        ''' <remarks/>
        <XmlEnum("5452")>
        Pais_5452 = 5452

        ''' <remarks/>
        <XmlEnum("5487")>
        Pais_5487 = 5487

        ''' <remarks/>
        <XmlEnum("5517")>
        Pais_5517 = 5517

        ''' <remarks/>
        <XmlEnum("5568")>
        Pais_5568 = 5568

        ''' <remarks/>
        <XmlEnum("5665")>
        Pais_5665 = 5665

        ''' <remarks/>
        <XmlEnum("5738")>
        Pais_5738 = 5738

        ''' <remarks/>
        <XmlEnum("5754")>
        Pais_5754 = 5754

        ''' <remarks/>
        <XmlEnum("5762")>
        Pais_5762 = 5762

        ''' <remarks/>
        <XmlEnum("5800")>
        Pais_5800 = 5800

        ''' <remarks/>
        <XmlEnum("5860")>
        Pais_5860 = 5860

        ''' <remarks/>
        <XmlEnum("5894")>
        Pais_5894 = 5894

        ''' <remarks/>
        <XmlEnum("5932")>
        Pais_5932 = 5932

        ''' <remarks/>
        <XmlEnum("5991")>
        Pais_5991 = 5991

        ''' <remarks/>
        <XmlEnum("6033")>
        Pais_6033 = 6033

        ''' <remarks/>
        <XmlEnum("6076")>
        Pais_6076 = 6076

        ''' <remarks/>
        <XmlEnum("6114")>
        Pais_6114 = 6114

        ''' <remarks/>
        <XmlEnum("6238")>
        Pais_6238 = 6238

        ''' <remarks/>
        <XmlEnum("6254")>
        Pais_6254 = 6254

        ''' <remarks/>
        <XmlEnum("6289")>
        Pais_6289 = 6289

        ''' <remarks/>
        <XmlEnum("6408")>
        Pais_6408 = 6408

        ''' <remarks/>
        <XmlEnum("6475")>
        Pais_6475 = 6475

        ''' <remarks/>
        <XmlEnum("6602")>
        Pais_6602 = 6602

        ''' <remarks/>
        <XmlEnum("6653")>
        Pais_6653 = 6653

        ''' <remarks/>
        <XmlEnum("6700")>
        Pais_6700 = 6700

        ''' <remarks/>
        <XmlEnum("6750")>
        Pais_6750 = 6750

        ''' <remarks/>
        <XmlEnum("6769")>
        Pais_6769 = 6769

        ''' <remarks/>
        <XmlEnum("6777")>
        Pais_6777 = 6777

        ''' <remarks/>
        <XmlEnum("6781")>
        Pais_6781 = 6781

        ''' <remarks/>
        <XmlEnum("6858")>
        Pais_6858 = 6858

        ''' <remarks/>
        <XmlEnum("6874")>
        Pais_6874 = 6874

        ''' <remarks/>
        <XmlEnum("6904")>
        Pais_6904 = 6904

        ''' <remarks/>
        <XmlEnum("6912")>
        Pais_6912 = 6912

        ''' <remarks/>
        <XmlEnum("6955")>
        Pais_6955 = 6955

        ''' <remarks/>
        <XmlEnum("6971")>
        Pais_6971 = 6971

        ''' <remarks/>
        <XmlEnum("7005")>
        Pais_7005 = 7005

        ''' <remarks/>
        <XmlEnum("7056")>
        Pais_7056 = 7056

        ''' <remarks/>
        <XmlEnum("7102")>
        Pais_7102 = 7102

        ''' <remarks/>
        <XmlEnum("7153")>
        Pais_7153 = 7153

        ''' <remarks/>
        <XmlEnum("7200")>
        Pais_7200 = 7200

        ''' <remarks/>
        <XmlEnum("7285")>
        Pais_7285 = 7285

        ''' <remarks/>
        <XmlEnum("7315")>
        Pais_7315 = 7315

        ''' <remarks/>
        <XmlEnum("7358")>
        Pais_7358 = 7358

        ''' <remarks/>
        <XmlEnum("7370")>
        Pais_7370 = 7370

        ''' <remarks/>
        <XmlEnum("7412")>
        Pais_7412 = 7412

        ''' <remarks/>
        <XmlEnum("7447")>
        Pais_7447 = 7447

        ''' <remarks/>
        <XmlEnum("7480")>
        Pais_7480 = 7480

        ''' <remarks/>
        <XmlEnum("7501")>
        Pais_7501 = 7501

        ''' <remarks/>
        <XmlEnum("7544")>
        Pais_7544 = 7544

        ''' <remarks/>
        <XmlEnum("7560")>
        Pais_7560 = 7560

        ''' <remarks/>
        <XmlEnum("7595")>
        Pais_7595 = 7595

        ''' <remarks/>
        <XmlEnum("7641")>
        Pais_7641 = 7641

        ''' <remarks/>
        <XmlEnum("7676")>
        Pais_7676 = 7676

        ''' <remarks/>
        <XmlEnum("7706")>
        Pais_7706 = 7706

        ''' <remarks/>
        <XmlEnum("7722")>
        Pais_7722 = 7722

        ''' <remarks/>
        <XmlEnum("7765")>
        Pais_7765 = 7765

        ''' <remarks/>
        <XmlEnum("7803")>
        Pais_7803 = 7803

        ''' <remarks/>
        <XmlEnum("7820")>
        Pais_7820 = 7820

        ''' <remarks/>
        <XmlEnum("7838")>
        Pais_7838 = 7838

        ''' <remarks/>
        <XmlEnum("7889")>
        Pais_7889 = 7889

        ''' <remarks/>
        <XmlEnum("7919")>
        Pais_7919 = 7919

        ''' <remarks/>
        <XmlEnum("7951")>
        Pais_7951 = 7951

        ''' <remarks/>
        <XmlEnum("8001")>
        Pais_8001 = 8001

        ''' <remarks/>
        <XmlEnum("8052")>
        Pais_8052 = 8052

        ''' <remarks/>
        <XmlEnum("8109")>
        Pais_8109 = 8109

        ''' <remarks/>
        <XmlEnum("8150")>
        Pais_8150 = 8150

        ''' <remarks/>
        <XmlEnum("8206")>
        Pais_8206 = 8206

        ''' <remarks/>
        <XmlEnum("8230")>
        Pais_8230 = 8230

        ''' <remarks/>
        <XmlEnum("8249")>
        Pais_8249 = 8249

        ''' <remarks/>
        <XmlEnum("8273")>
        Pais_8273 = 8273

        ''' <remarks/>
        <XmlEnum("8281")>
        Pais_8281 = 8281

        ''' <remarks/>
        <XmlEnum("8311")>
        Pais_8311 = 8311

        ''' <remarks/>
        <XmlEnum("8338")>
        Pais_8338 = 8338

        ''' <remarks/>
        <XmlEnum("8451")>
        Pais_8451 = 8451

        ''' <remarks/>
        <XmlEnum("8478")>
        Pais_8478 = 8478

        ''' <remarks/>
        <XmlEnum("8486")>
        Pais_8486 = 8486

        ''' <remarks/>
        <XmlEnum("8508")>
        Pais_8508 = 8508

        ''' <remarks/>
        <XmlEnum("8583")>
        Pais_8583 = 8583

        ''' <remarks/>
        <XmlEnum("8630")>
        Pais_8630 = 8630

        ''' <remarks/>
        <XmlEnum("8664")>
        Pais_8664 = 8664

        ''' <remarks/>
        <XmlEnum("8702")>
        Pais_8702 = 8702

        ''' <remarks/>
        <XmlEnum("8737")>
        Pais_8737 = 8737

        ''' <remarks/>
        <XmlEnum("8885")>
        Pais_8885 = 8885

        ''' <remarks/>
        <XmlEnum("8907")>
        Pais_8907 = 8907

        ''' <remarks/>
        <XmlEnum("8958")>
        Pais_8958 = 8958

        ''' <remarks/>
        <XmlEnum("9903")>
        Pais_9903 = 9903

        ''' <remarks/>
        <XmlEnum("9946")>
        Pais_9946 = 9946

        ''' <remarks/>
        <XmlEnum("9950")>
        Pais_9950 = 9950

        ''' <remarks/>
        <XmlEnum("9970")>
        Pais_9970 = 9970
    End Enum

End Namespace
