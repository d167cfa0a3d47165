Imports System.IO
Imports System.Xml

''' <summary>Record XML for signing, CertListSeek and the signature pads.</summary>
<TestFixture>
Public Class RecordTests
    ''' <summary>
    ''' Joins count values, each the prefix plus its index, with Chr(5): Fields(3, "a") is a0, a1
    ''' and a2; the highest index is count - 1, so the asserts check the element that takes the last
    ''' field.
    ''' </summary>
    Private Shared Function Fields(count As Integer, Optional prefix As String = "v") As String
        Return Join(Enumerable.Range(0, count).Select(Function(i) prefix & i).ToArray(), Chr(5))
    End Function

    ''' <summary>
    ''' Joins records with the two-character separator Chr(2) &amp; Chr(4).
    ''' </summary>
    Private Shared Function Lines(ParamArray records() As String) As String
        Return Join(records, Chr(2) & Chr(4))
    End Function

    ''' <summary>
    ''' A result that is not well-formed XML throws here and fails the test.
    ''' </summary>
    Private Shared Function Parse(text As String) As XmlDocument
        Dim doc As New XmlDocument
        doc.LoadXml(text)
        Return doc
    End Function

    <Test>
    Public Sub JinryoHoldsEachLineAndLeavesBlankSectionsOut()
        ' The empty argument leaves 참고내역 out, while the last argument fills 상병내역; records become
        ' JY1, JY2 and so on, counted from 1, so JY2's last field b15 is jy_docmeonheo.
        Dim text As String = makingXmlJinryo("C1", "20261215", Fields(16, "홍"), Lines(Fields(16, "a"), Fields(16, "b")), "", Lines(Fields(9, "s")))
        Assert.That(text, Does.Contain("encoding=""ks_c_5601-1987"""))
        Dim root As XmlElement = Parse(text).DocumentElement
        Assert.That(root.Name, [Is].EqualTo("진료기록"))
        Assert.That(root("인적사항")("jr_saup").InnerText, [Is].EqualTo("홍0"))
        Assert.That(root("진료내역")("JY2")("jy_docmeonheo").InnerText, [Is].EqualTo("b15"))
        Assert.That(root("상병내역")("JS1")("js_docmeonheo").InnerText, [Is].EqualTo("s8"))
        Assert.That(root("참고내역"), [Is].Null)
        ' The text is also written to temp\xmljinryo.xml under BasePath.
        Assert.That(File.Exists(Path.Combine(BasePath, "temp", "xmljinryo.xml")))

        ' Herbal lines take 22 fields; two reference lines become JC1 and JC2, and the empty last
        ' argument drops 상병내역.
        Dim herbal As XmlElement = Parse(makingXmlHJinryo("C1", "20261215", Fields(16), Lines(Fields(22, "h")), Lines(Fields(4, "c"), Fields(4, "d")), "")).DocumentElement
        Assert.That(herbal.Name, [Is].EqualTo("한방진료기록"))
        Assert.That(herbal("진료내역")("JY1")("jy_hyul3").InnerText, [Is].EqualTo("h14"))
        Assert.That(herbal("참고내역")("JC2")("jc_chamgo").InnerText, [Is].EqualTo("d3"))
        Assert.That(herbal("상병내역"), [Is].Null)
    End Sub

    <Test>
    Public Sub HeaderTailsAreAddedOnlyWhenGiven()
        ' Nine fields end at prog_username with no prog_dc; twelve fields reach prog_idcdate.
        Dim progress As XmlElement = Parse(makingXmlProgress("C1", "20261215", "경과기록", Fields(9))).DocumentElement
        Assert.That(progress.Name, [Is].EqualTo("경과기록"))
        Assert.That(progress("prog_username").InnerText, [Is].EqualTo("v8"))
        Assert.That(progress("prog_dc"), [Is].Null)
        Assert.That(Parse(makingXmlProgress("C1", "20261215", "경과기록", Fields(12))).DocumentElement("prog_idcdate").InnerText, [Is].EqualTo("v11"))

        ' A nursing line of six fields has no ns_dc, while one of nine fields reaches ns_dcdate.
        Dim nursing As XmlElement = Parse(makingXmlNs("C1", "20261215", Fields(10), Lines(Fields(6, "n"), Fields(9, "m")))).DocumentElement
        Assert.That(nursing("인적사항")("ns_idcdate").InnerText, [Is].EqualTo("v9"))
        Assert.That(nursing("간호기록")("NS1")("ns_dc"), [Is].Null)
        Assert.That(nursing("간호기록")("NS2")("ns_dcdate").InnerText, [Is].EqualTo("m8"))
    End Sub

    <Test>
    Public Sub ChecklistsAndTherapyNotesAreFlat()
        Assert.That(Parse(makingXmlLDRG("C1", "20261215", Fields(18))).DocumentElement("ldl_dcdate").InnerText, [Is].EqualTo("v17"))
        Assert.That(Parse(makingXmlPNE("C1", "20261215", Fields(13))).DocumentElement("pne_data").InnerText, [Is].EqualTo("v12"))
        Assert.That(Parse(makingXmlSEP("C1", "20261215", Fields(16))).DocumentElement.Name, [Is].EqualTo("패혈증점검표"))
        Assert.That(Parse(makingXmlPtProgress("C1", "20261215", "운동치료", Fields(15))).DocumentElement("prog_username").InnerText, [Is].EqualTo("v14"))
        ' The title becomes the root name with both parentheses turned into underscores:
        ' "집단(정신)치료" gives "집단_정신_치료".
        Dim therapy As XmlElement = Parse(makingXmlPsyTherapy("C1", "20261215", "집단(정신)치료", Fields(19))).DocumentElement
        Assert.That(therapy.Name, [Is].EqualTo("집단_정신_치료"))
        Assert.That(therapy("ps_cadate").InnerText, [Is].EqualTo("v18"))
    End Sub

    <Test>
    Public Sub CertListSeekFindsOnlyActiveRowsOfTheSection()
        TestSupport.LoadSampleRows()
        TestSupport.Execute("DELETE FROM emrcert2026")
        TestSupport.Execute("INSERT INTO emrcert2026 (ec_index, ec_ymd, ec_jinchal, ec_user, ec_check, ec_dc) VALUES " &
                            "('01','20261215','D01','doc01','1',''), ('02','20261215','','nurse01','1',''), ('02','20261215','','doc02','1','1')")
        ' Index 01 matches on the doctor code in ec_jinchal, index 02 on the user, a row with
        ' ec_dc '1' does not count, and index 03 has no rows.
        Assert.That(CertListSeek(myCon, "01", "20261215", "", "D01"), [Is].True)
        Assert.That(CertListSeek(myCon, "01", "20261215", "", "D02"), [Is].False)
        Assert.That(CertListSeek(myCon, "02", "20261215", "nurse01"), [Is].True)
        Assert.That(CertListSeek(myCon, "02", "20261215", "doc02"), [Is].False)
        Assert.That(CertListSeek(myCon, "03", "20261215", "nurse01"), [Is].False)
    End Sub

    <Test>
    Public Sub SignaturePadsCopyTheCapturedBitmap()
        For Each pad In New Func(Of String, Boolean)() {AddressOf signRequestJTNet, AddressOf signRequestNice}
            Dim target As String = Path.Combine(BasePath, "sign.bmp")
            ' The old file is deleted first, so a readable bitmap afterwards must come from this
            ' pad call.
            If File.Exists(target) Then File.Delete(target)
            Assert.That(pad(target), [Is].True)
            Using bmp As New System.Drawing.Bitmap(target)
                Assert.That(bmp.Width, [Is].GreaterThan(0))
            End Using
        Next
    End Sub
End Class
