/*
 * Tests the standards switcher form inside a fresh temp folder that is made the working directory,
 * so the form's relative file names resolve there. Run shows Form1 through Application.Run and
 * performs the action once Shown fires, then closes the form. Meanwhile a 50 ms timer closes every
 * other open form and records its caption in messages. Controls are reached by private field name
 * through reflection.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Reflection;
using System.Windows.Forms;
using SetShareddbStandard;
using Xunit;

// Runs Form1 the way its Main does, in a folder of standards files made for each test; message
// boxes are closed by a timer and their captions recorded.
public class Form1Tests : IDisposable
{
    private readonly string folder = Path.Combine(Path.GetTempPath(), "shareddb-" + Guid.NewGuid().ToString("N"));
    private readonly string previous = Directory.GetCurrentDirectory();
    private readonly List<string> messages = new List<string>();

    public Form1Tests()
    {
        Directory.CreateDirectory(folder);
        Directory.SetCurrentDirectory(folder);
    }

    public void Dispose()
    {
        // The old directory is restored first, because Windows refuses to delete the current
        // working directory.
        Directory.SetCurrentDirectory(previous);
        Directory.Delete(folder, true);
    }

    private static T Field<T>(Form1 form, string name)
    {
        // The name must match a private instance field of Form1; otherwise GetField returns null
        // and the call throws.
        return (T)typeof(Form1).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(form);
    }

    /// <summary>Shows the form, runs the action with it, and closes every message box it opens.</summary>
    private void Run(Action<Form1> action)
    {
        // A WinForms timer ticks on the UI thread inside the running message loop, so it can close
        // dialogs that would otherwise block the action.
        var closer = new Timer { Interval = 50 };
        closer.Tick += (s, e) =>
        {
            // The collection is copied first, since closing a form changes Application.OpenForms
            // during enumeration.
            foreach (Form f in new List<Form>(GetOpenForms()))
                if (!(f is Form1)) { messages.Add(f.Text); f.Close(); }
        };
        closer.Start();
        var form = new Form1();
        // Shown comes after Load, so whatever Form1 does while loading is finished before the
        // action runs.
        form.Shown += (s, e) => { action(form); form.Close(); };
        Application.Run(form);
        closer.Stop();
    }

    private static IEnumerable<Form> GetOpenForms()
    {
        foreach (Form f in Application.OpenForms) yield return f;
    }

    [Fact]
    public void LoadListsEachStandardByNameInUpperCase()
    {
        File.WriteAllText("standards_iso.db", "iso");
        File.WriteAllText("standards_a_b.db", "ab");
        // standards_.db has an empty name part and is expected to be left out; the others are
        // upper-cased, so a_b becomes A_B.
        File.WriteAllText("standards_.db", "");
        var names = new List<string>();
        Run(form => { foreach (object o in Field<ListBox>(form, "TargetStandardList").Items) names.Add((string)o); });
        // The names are sorted because the order of the list is not under test.
        names.Sort();
        Assert.Equal(new[] { "A_B", "ISO" }, names);
    }

    [Fact]
    public void ApplyCopiesTheChosenStandardAndDeletesThePfFile()
    {
        File.WriteAllText("standards_iso.db", "iso db");
        File.WriteAllText("standards_iso.sh", "iso sh");
        File.WriteAllText("standards.pf", "old");
        Run(form =>
        {
            // Index 0 is the only entry, ISO.
            Field<ListBox>(form, "TargetStandardList").SelectedIndex = 0;
            Field<Button>(form, "SetStandard").PerformClick();
        });
        Assert.Equal("iso db", File.ReadAllText("standards.db"));
        Assert.Equal("iso sh", File.ReadAllText("standards.sh"));
        Assert.False(File.Exists("standards.pf"));
        Assert.Contains("Success", messages);
    }

    [Fact]
    public void ApplyWithoutSelectionOrWithoutShFileChangesNothingFurther()
    {
        File.WriteAllText("standards_iso.db", "iso db");
        File.WriteAllText("standards.pf", "old");
        Run(form => Field<Button>(form, "SetStandard").PerformClick());
        Assert.Contains("No standard selected", messages);
        // With nothing selected, no standards.db is written.
        Assert.False(File.Exists("standards.db"));

        Run(form =>
        {
            Field<ListBox>(form, "TargetStandardList").SelectedIndex = 0;
            Field<Button>(form, "SetStandard").PerformClick();
        });
        // With no standards_iso.sh beside the .db, an error caption is shown.
        Assert.Contains("An error occured", messages);
        // After that error, standards.db is not written and standards.pf is kept.
        Assert.False(File.Exists("standards.db"));
        Assert.True(File.Exists("standards.pf"));
    }

    [Fact]
    public void DismissAndAnEmptyFolderCloseTheForm()
    {
        bool closed = false;
        File.WriteAllText("standards_iso.db", "");
        // Dismiss closes the form, so closed is already set before Run's own Close.
        Run(form => { form.FormClosed += (s, e) => closed = true; Field<Button>(form, "Dismiss").PerformClick(); });
        Assert.True(closed);

        File.Delete("standards_iso.db");
        // With no standards files left, the form is expected to report the problem and close
        // itself, so Application.Run returns without any action closing it.
        var emptyForm = new Form1();
        var closer = new Timer { Interval = 50 };
        closer.Tick += (s, e) => { foreach (Form f in new List<Form>(GetOpenForms())) if (!(f is Form1)) { messages.Add(f.Text); f.Close(); } };
        closer.Start();
        Application.Run(emptyForm);
        closer.Stop();
        Assert.Contains("Shareddb files not found", messages);
        // Closing a form shown by Application.Run disposes it, so IsDisposed confirms the form
        // closed itself.
        Assert.True(emptyForm.IsDisposed);
    }
}
