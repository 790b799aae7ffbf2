/*
 * Test helper that creates a uniquely named folder under the system temp path when constructed and
 * deletes it with everything in it on Dispose, so each test instance works apart from the others.
 * Trode builds a zip archive from alternating entry names and texts, File writes a plain file, and
 * ElectrodeXml is a sample electrode document shared by the tests.
 */
using System;
using System.IO;
using System.Text;
using Ionic.Zip;

/// <summary>Makes .trode archives and electrode XML in a temporary folder.</summary>
public sealed class TrodeFiles : IDisposable
{
    /// <summary>
    /// The N format gives 32 hex digits with no hyphens, which keeps the folder name plain.
    /// </summary>
    public readonly string Folder = Path.Combine(Path.GetTempPath(), "trode-" + Guid.NewGuid().ToString("N"));

    public TrodeFiles()
    {
        Directory.CreateDirectory(Folder);
    }

    public void Dispose()
    {
        // Recursive delete, because the tests leave trodes, shares and copied data inside.
        Directory.Delete(Folder, true);
    }

    /// <summary>A .trode with the given entries, each "name", "text" in turn.</summary>
    public string Trode(string name, params string[] entries)
    {
        string path = Path.Combine(Folder, name);
        // ZipFile from Ionic.Zip, with entry names encoded using Encoding.Default.
        using (var zip = new ZipFile(Encoding.Default))
        {
            // Entries come in name and text pairs, so the array length must be even; an odd length
            // makes entries[i + 1] run past the end.
            for (int i = 0; i < entries.Length; i += 2)
                zip.AddEntry(entries[i], new UTF8Encoding(false).GetBytes(entries[i + 1]));
            zip.Save(path);
        }
        return path;
    }

    public string File(string name, string text)
    {
        string path = Path.Combine(Folder, name);
        System.IO.File.WriteAllText(path, text);
        return path;
    }

    /// <summary>
    /// The sample mixes comma and dot decimals, has an empty semi undersize, two regions where R2
    /// has two faces, a copy with its own undersizes for R2, and colours given as hex, as a name
    /// and as unparseable text.
    /// </summary>
    public const string ElectrodeXml =
        "<Electrode><name>E1</name><units>mm</units><baseheight>10,5</baseheight>" +
        "<origin><x>1</x><y>2</y><z>3</z></origin>" +
        "<blank>B20</blank><material>Copper</material><length>20</length><width>15</width><height>30</height>" +
        "<burn burn_region='R2'><depth>5</depth><area>12.5</area><clearance>0,25</clearance><angles><a>0</a><b>90</b><c>45</c></angles></burn>" +
        "<undersizes><undersize type='rough' number='1'>0.3</undersize><undersize type='semi' number='0'></undersize>" +
        "<undersize type='finish' number='2'>0.1</undersize></undersizes>" +
        "<burn_regions><burn_region id='R1'><face><point><x>4</x><y>5</y><z>6</z></point></face></burn_region>" +
        "<burn_region id='R2'><face><point><x>7</x><y>8</y><z>9</z></point></face><face><point><x>0</x><y>0</y><z>0</z></point></face></burn_region></burn_regions>" +
        "<copies><copy><burn burn_region='R1'/></copy><copy><burn burn_region='R2'/>" +
        "<undersizes><undersize type='rough' number='1'>0.4</undersize><undersize type='semi' number='1'>0.2</undersize><undersize type='finish' number='1'>0.05</undersize></undersizes></copy></copies>" +
        "<colours><region type='burn_region' material_colour='#00FF00'>#FF0000</region><region type='base'>Blue</region><region type='extension'>not a colour</region></colours>" +
        "<orbit type='circular'/></Electrode>";
}
