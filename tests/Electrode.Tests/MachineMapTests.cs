/*
 * Checks that MPPMachineMap reads its machine groups from XMLMachineListModel.xml in the folder
 * named by ImportStudyPath in a trode's GenerationNCcode_1.xml entry, and that each broken link in
 * that chain fails with a fixed message. LoadMap builds the chain on disk: first a share folder
 * holding the list, then a trode whose script points at it. The loaded map is then handed to
 * ElectrodeFamilyMemberVM and WorkpieceVM, whose group and machine choices are checked for lookups
 * and change notifications and then written as NCCodeDetails elements. Each test instance gets its
 * own TrodeFiles folder, which Dispose deletes.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Xml;
using Veltelio.Electrode;
using Veltelio.Plugins.Localisation;
using Xunit;

// The MPP machine list found through the trode's GenerationNCcode_1.xml, the machine choice of the
// electrode view models, and the NC code details they write.
public class MachineMapTests : IDisposable
{
    private readonly TrodeFiles files = new TrodeFiles();
    private readonly TranslationManager translator = TranslationManager.Instance(Guid.NewGuid());

    public void Dispose() => files.Dispose();

    /// <summary>
    /// Two groups in document order. Mills holds M1, M2 and a machine with an empty name, and EDM
    /// holds E9 and M2 again, so one name belongs to both groups.
    /// </summary>
    private const string MachineList =
        "<Machines><PowerMill>" +
        "<MachineGroup><PGDescription>Mills</PGDescription><Machine><MachineName>M1</MachineName></Machine><Machine><MachineName>M2</MachineName></Machine><Machine><MachineName></MachineName></Machine></MachineGroup>" +
        "<MachineGroup><PGDescription>EDM</PGDescription><Machine><MachineName>E9</MachineName></Machine><Machine><MachineName>M2</MachineName></Machine></MachineGroup>" +
        "</PowerMill></Machines>";

    private MPPMachineMap LoadMap()
    {
        // The share folder is a real directory under the test folder, because the script must name
        // an absolute path the loader can open.
        string share = Path.Combine(files.Folder, "share");
        Directory.CreateDirectory(share);
        File.WriteAllText(Path.Combine(share, "XMLMachineListModel.xml"), MachineList);
        // The script is the GenerationNCcode_1.xml entry; the loader follows ImportStudy, then
        // cession, then ImportStudyPath to reach the share folder.
        string script = "<ImportStudy><cession><ImportStudyPath>" + share + "</ImportStudyPath></cession></ImportStudy>";
        // version.txt and contents.txt must be present for TrodeFile to open at all, and an empty
        // contents.txt lists no electrodes, so no per-electrode entries are needed.
        string trode = files.Trode("mpp.trode", "version.txt", "1", "contents.txt", "", "GenerationNCcode_1.xml", script);
        return MPPMachineMap.LoadMachineMap(new TrodeFile(trode));
    }

    [Fact]
    public void MachineMap_IsLoadedFromTheShareFolderOfTheTrodesScript()
    {
        MPPMachineMap map = LoadMap();

        Assert.Equal(new[] { "Mills", "EDM" }, map.Groups.Select(g => g.Name));
        // The machine with an empty MachineName is dropped, so Mills has two machines instead of
        // three.
        Assert.Equal(new[] { "M1", "M2" }, map.Groups[0].Machines);
    }

    [Fact]
    public void MachineMap_ReportsAMissingScriptShareFolderOrList()
    {
        // The four failures in turn: no script entry, a script without ImportStudyPath, a list
        // path that does not exist, and a list that lacks the element the loader expects under
        // Machines.
        string noScript = files.Trode("noscript.trode", "version.txt", "1", "contents.txt", "");
        Assert.Equal("Trode file does not contain an MPP script",
                     Assert.Throws<MPPMachineMapException>(() => MPPMachineMap.LoadMachineMap(new TrodeFile(noScript))).Message);

        string badScript = files.Trode("bad.trode", "version.txt", "1", "contents.txt", "", "GenerationNCcode_1.xml", "<ImportStudy/>");
        Assert.Equal("Failed to locate MPP share folder: ImportStudyPath element not found in MPP script",
                     Assert.Throws<MPPMachineMapException>(() => MPPMachineMap.LoadMachineMap(new TrodeFile(badScript))).Message);

        // The constructor takes the list file path directly and skips the trode, so it can be
        // pointed at missing or malformed files.
        Assert.Equal("MPP machine list file not found",
                     Assert.Throws<MPPMachineMapException>(() => new MPPMachineMap(Path.Combine(files.Folder, "none.xml"))).Message);

        string noPowerMill = Path.Combine(files.Folder, "other.xml");
        File.WriteAllText(noPowerMill, "<Machines><Other/></Machines>");
        Assert.Equal("The MPP machine list file does not have the expected format",
                     Assert.Throws<MPPMachineMapException>(() => new MPPMachineMap(noPowerMill)).Message);
    }

    [Fact]
    public void FamilyMember_PicksGroupAndMachine_AndMatchesNCFilesByUndersize()
    {
        MPPMachineMap map = LoadMap();
        var member = new ElectrodeFamilyMemberVM(translator, "E1 rougher", 0.5, "Copper", new ObservableCollection<string>(), "rougher", map);

        // With no group chosen, every group's machines are listed in group order and duplicates
        // are kept, so M2 appears twice.
        Assert.Equal(new[] { "M1", "M2", "E9", "M2" }, member.AvailableMachineNames);
        var changed = new List<string>();
        // Collects the names of the properties that raise PropertyChanged, to see which
        // notifications the machine setter raises.
        member.PropertyChanged += (s, e) => changed.Add(e.PropertyName);
        // E9 exists only in EDM, so choosing it selects that group, and the only notification
        // raised is the one for MachineGroup.
        member.MachineName = "E9";
        Assert.Equal("EDM", member.MachineGroup);
        Assert.Equal(new[] { "MachineGroup" }, changed);

        // Choosing a group narrows the list to that group's machines.
        member.MachineGroup = "Mills";
        Assert.Equal(new[] { "M1", "M2" }, member.AvailableMachineNames);
        // A group name that is not in the map is kept as given and simply lists no machines.
        member.MachineGroup = "Unknown";
        Assert.Empty(member.AvailableMachineNames);
        Assert.Equal("Unknown", member.MachineGroup);

        // A file name of E1 followed by the undersize in brackets matches. The undersize is
        // formatted with the current culture with any dot turned into an underscore, so 0.5 gives
        // E1_(0_5). E1_(0_25) carries another undersize and does not match.
        Assert.True(member.MatchesNCFile("E1_(" + 0.5.ToString().Replace('.', '_') + ")"));
        Assert.False(member.MatchesNCFile("E1_(0_25)"));
        // A workpiece has no undersize to compare, and it accepts any NC file name.
        Assert.True(new WorkpieceVM(translator, new ObservableCollection<string>(), map).MatchesNCFile("anything"));
    }

    [Fact]
    public void NCCodeDetails_WriteOneElementPerFamilyMember_AndUpdateOnRewrite()
    {
        MPPMachineMap map = LoadMap();
        // The rougher is given M1, which puts it in Mills. The finisher is given no machine, and a
        // null collection is accepted in the constructor.
        var rougher = new ElectrodeFamilyMemberVM(translator, "R", 0.5, "Cu", null, "rougher", map) { MachineName = "M1" };
        var finisher = new ElectrodeFamilyMemberVM(translator, "F", 0.1, "Cu", null, "finisher", map);
        var workpiece = new WorkpieceVM(translator, null, map) { MachineName = "E9" };
        var document = new XmlDocument();
        XmlElement element = (XmlElement)document.AppendChild(document.CreateElement("nc_code"));

        // Each member adds a group detail and a name detail. Write turns each detail into an
        // element tagged with the member's FamilyMember attribute.
        var details = new NCCodeDetails();
        foreach (MillableVM vm in new MillableVM[] { rougher, finisher })
        {
            details.AddValue(vm.MachineGroupDetails());
            details.AddValue(vm.MachineNameDetails());
        }
        details.Write(element);
        // M2 is in Mills as well, so only the name changes. A second NCCodeDetails holding just
        // that detail is written to the same element.
        rougher.MachineName = "M2";
        var again = new NCCodeDetails();
        again.AddValue(rougher.MachineNameDetails());
        again.Write(element);

        // The rewrite replaced the rougher's machine_name in place and did not append a new one,
        // and it left the other three elements untouched. The finisher's elements are written
        // empty because it has no machine.
        Assert.Equal("<nc_code><machine_group FamilyMember=\"rougher\">Mills</machine_group><machine_name FamilyMember=\"rougher\">M2</machine_name>" +
                     "<machine_group FamilyMember=\"finisher\"></machine_group><machine_name FamilyMember=\"finisher\"></machine_name>" +
                     "</nc_code>", element.OuterXml);

        // Workpiece details carry no FamilyMember attribute and fill a separate element.
        XmlElement workpieceElement = (XmlElement)element.AppendChild(document.CreateElement("workpiece"));
        var workpieceDetails = new NCCodeDetails();
        workpieceDetails.AddValue(workpiece.MachineGroupDetails());
        workpieceDetails.AddValue(workpiece.MachineNameDetails());
        workpieceDetails.Write(workpieceElement);
        Assert.Equal("<workpiece><machine_group>EDM</machine_group><machine_name>E9</machine_name></workpiece>", workpieceElement.OuterXml);
    }
}
