/*
 * Checks TrodeFile and ElectrodeXMLDocument. TrodeFile opens a .trode zip archive, checks
 * version.txt and contents.txt, and gives access to each listed electrode's XML;
 * ElectrodeXMLDocument parses that XML. Archives and the sample XML come from TrodeFiles in a
 * temporary folder. The tests pin the exact exception types and messages for refused archives, and
 * check that a refused archive leaves its file unlocked. The XML tests trace how blank, burn,
 * regions, undersizes and colours are read, including values that are empty, unparseable or
 * written with a comma.
 */
using System;
using System.Drawing;
using System.IO;
using System.Text;
using Veltelio.Electrode;
using Xunit;

public class TrodeFileTests : IDisposable
{
    private readonly TrodeFiles files = new TrodeFiles();

    public void Dispose() => files.Dispose();

    [Fact]
    public void Trode_ListsItsElectrodesAndReadsTheirXml()
    {
        // contents.txt names one electrode per line and trailing blank lines are ignored, giving
        // E1 and E2. The second electrode's XML is the sample with its name changed to E2.
        string path = files.Trode("two.trode", "version.txt", "1.3", "contents.txt", "E1\r\nE2\r\n\r\n",
                                  "E1/E1.dgk", "model 1", "E1/E1.xml", TrodeFiles.ElectrodeXml,
                                  "E2/E2.dgk", "model 2", "E2/E2.xml", TrodeFiles.ElectrodeXml.Replace(">E1<", ">E2<"));

        var trode = new TrodeFile(path);

        // version() returns the text as stored, and major_version() is its integer part, so 1.3
        // gives 1.
        Assert.Equal("1.3", trode.version());
        Assert.Equal(1, trode.major_version());
        Assert.Equal(new[] { "E1", "E2" }, trode.electrodes());
        // The indexer accepts a name or a position in the contents order.
        Assert.Equal("E2", trode["E2"].xmlInfo().name);
        Assert.Equal("E1", trode[0].xmlInfo().name);
        // For an unknown name, GetElectrode returns null, while the string indexer throws
        // IndexOutOfRangeException.
        Assert.Null(trode.GetElectrode("E3"));
        Assert.Throws<IndexOutOfRangeException>(() => trode["E3"]);
        // A script entry that is absent from the archive gives null, not an exception.
        Assert.Null(trode.EDMScript("GenerationNCcode_1.xml"));
    }

    [Fact]
    public void Trode_WithAMissingEntryOrANewerVersion_IsRefused()
    {
        // LF line ends are accepted too. E2 has its .dgk but no .xml, and the exception message is
        // the path of the missing entry.
        string missing = files.Trode("missing.trode", "version.txt", "1", "contents.txt", "E1\nE2",
                                     "E1/E1.dgk", "m", "E1/E1.xml", TrodeFiles.ElectrodeXml, "E2/E2.dgk", "m");
        Assert.Equal("E2/E2.xml", Assert.Throws<MissingTrodeFileEntryException>(() => new TrodeFile(missing)).Message);

        // 2.0 has major version 2, which is above the highest supported major version of 1.
        string newer = files.Trode("newer.trode", "version.txt", "2.0", "contents.txt", "");
        Assert.Equal("Unsupported Trode file version: 2. Max supported version: 1",
                     Assert.Throws<UnsupportedTrodeFileException>(() => new TrodeFile(newer)).Message);

        string noContents = files.Trode("nocontents.trode", "version.txt", "1");
        Assert.Equal("contents.txt not found.", Assert.Throws<InvalidTrodeFileException>(() => new TrodeFile(noContents)).Message);
    }

    [Fact]
    public void Trode_ThatIsRefused_IsNoLongerHeldOpen()
    {
        string noContents = files.Trode("nocontents.trode", "version.txt", "1");
        Assert.Throws<InvalidTrodeFileException>(() => new TrodeFile(noContents));

        // FileShare.None fails while any other handle is open, so succeeding here shows the
        // constructor released the archive before it threw.
        using (new FileStream(noContents, FileMode.Open, FileAccess.ReadWrite, FileShare.None)) { }
    }

    [Fact]
    public void ElectrodeXml_ReadsBlankBurnRegionsUndersizesAndColours()
    {
        var doc = new ElectrodeXMLDocument(new MemoryStream(Encoding.UTF8.GetBytes(TrodeFiles.ElectrodeXml)));

        // baseheight is written 10,5 and clearance 0,25, so a comma is read as the decimal
        // separator, while area 12.5 keeps a dot.
        Assert.Equal(10.5, doc.baseheight);
        Assert.Equal(3, doc.origin.z);
        // The blank's fields come from the top-level blank, material, length, width and height
        // elements. There is no diameter element, which leaves diameter as NaN.
        Assert.Equal(("B20", "Copper", 20.0, 15.0, 30.0), (doc.blank.name, doc.blank.material, doc.blank.length, doc.blank.width, doc.blank.height));
        Assert.True(double.IsNaN(doc.blank.diameter));

        // The sample has a copies list and no family_member attributes. It reads as
        // multi-impression but not multi-family.
        Assert.True(doc.burn.is_multi_impression);
        Assert.False(doc.burn.is_multi_family);
        Assert.Equal((5.0, 12.5, 0.25, 90.0, 45.0), (doc.burn.depth, doc.burn.area, doc.burn.clearance, doc.burn.angles.b, doc.burn.angles.c));

        // size counts the burn_region elements. region(1) is R2, with two faces, and its first
        // face's point has y 8.
        Assert.Equal(2, doc.burn_regions.size);
        ElectrodeXMLDocument.BurnRegion r2 = doc.burn_regions.region(1);
        Assert.Equal(("R2", 2, 8.0), (r2.id, r2.faces, r2.face(0).point.y));
        // R2's undersizes come from the copy whose burn names R2. R1's copy has no undersizes
        // element, so R1's are null.
        Assert.Equal(0.2, r2.undersizes.semi);
        Assert.Null(doc.burn_regions.region(0).undersizes);

        // The empty semi undersize converts to NaN in Undersizes.
        Undersizes undersizes = doc.undersizes;
        Assert.Equal(0.3, undersizes.Rough);
        Assert.True(double.IsNaN(undersizes.Semi));
        Assert.Equal(0.1, undersizes.Finish);

        // Hex colours are compared by ToArgb because Color equality also compares names. The named
        // Blue equals Color.Blue itself, and both the unparseable extension text and the absent
        // clearance give Color.Empty.
        Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb(), doc.colours.burn_region.ToArgb());
        Assert.Equal(Color.FromArgb(0, 255, 0).ToArgb(), doc.colours.material.burn_region.ToArgb());
        Assert.Equal(Color.Blue, doc.colours.Base);
        Assert.Equal(Color.Empty, doc.colours.extension);
        Assert.Equal(Color.Empty, doc.colours.clearance);
        Assert.Equal("circular", doc.orbit);
    }

    [Fact]
    public void MultiFamilyUndersizes_CountTheBurnsOfEachFamilyMember()
    {
        // Burns carry family_member: one rougher burn at the top level and one finisher burn in
        // each of two copies.
        string xml = "<Electrode><burn family_member='rougher'/><copies><copy><burn family_member='finisher'/></copy>" +
                     "<copy><burn family_member='finisher'/></copy></copies><undersizes><undersize type='rough'>0.5</undersize>" +
                     "<undersize type='semi'>0.3</undersize><undersize type='finish'>0.1</undersize></undersizes></Electrode>";
        var doc = new ElectrodeXMLDocument(new MemoryStream(Encoding.UTF8.GetBytes(xml)));

        ElectrodeXMLDocument.UndersizeInfo info = doc.undersizes;
        // The counts are per family member, rough 1, semi 0, finish 2, taken from the burns and
        // not from the undersize elements.
        Assert.Equal((1, 0, 2), (info.n_rough, info.n_semi, info.n_finish));
        Undersizes undersizes = info;
        Assert.Equal(0.5, undersizes.Rough);
        // Semi has a value of 0.3 but no burn uses it, so converting to Undersizes gives NaN.
        Assert.True(double.IsNaN(undersizes.Semi));
    }
}
