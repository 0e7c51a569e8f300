using System;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Clipboard_Remover;
using Xunit;

/// <summary>
/// Drives Form1 as MyApplication creates it, with pictures put on the X clipboard by xclip, as
/// another program's copy would be.
/// </summary>
public class ClipboardRemoverTests : IDisposable
{
    private class Application : Clipboard_Remover.My.MyApplication
    {
        public Form1 Start()
        {
            OnCreateMainForm();
            MainForm.StartPosition = FormStartPosition.Manual;
            MainForm.Location = new Point(0, 600);
            MainForm.Show();
            return (Form1)MainForm;
        }
    }

    private readonly string folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
    private readonly Form1 window;

    public ClipboardRemoverTests()
    {
        Directory.CreateDirectory(folder);
        window = new Application().Start();
        window.Label2.Text = folder;
        window.TextBox1.Text = "pic";
        window.TextBox3.Text = "";
        window.TextBox4.Text = "";
    }

    public void Dispose()
    {
        window.Close();
        Directory.Delete(folder, true);
    }

    private static string Targets()
    {
        var start = new ProcessStartInfo("xclip", "-selection clipboard -o -t TARGETS") { UseShellExecute = false, RedirectStandardOutput = true, RedirectStandardError = true };
        using (Process xclip = Process.Start(start))
        {
            string output = xclip.StandardOutput.ReadToEnd();
            xclip.WaitForExit();
            return output;
        }
    }

    /// <summary>Copies a picture of the given size, activates the window and waits for its file.</summary>
    private string CopyAndCollect(int width, int height)
    {
        string picture = Path.Combine(folder, "..", Path.GetRandomFileName() + ".png");
        using (var bitmap = new Bitmap(width, height))
            bitmap.Save(picture, ImageFormat.Png);
        using (Process copy = Process.Start("xclip", "-selection clipboard -t image/png -i " + picture))
            copy.WaitForExit();
        File.Delete(picture);
        string[] before = Directory.GetFiles(folder);
        window.Button2.PerformClick();
        var waited = Stopwatch.StartNew();
        while (Directory.GetFiles(folder).Length == before.Length && waited.ElapsedMilliseconds < 10000)
            System.Windows.Forms.Application.DoEvents();
        window.Button2.PerformClick();
        Assert.DoesNotContain("image/png", Targets());
        return Directory.GetFiles(folder).Except(before).Single();
    }

    [Fact]
    public void ImageIsSavedAsJpgNumberedByTheFilesInTheFolderOverwritingNoneAndTheClipboardEmptied()
    {
        // As if pic_0.jpg was deleted after pic_1.jpg was saved: one file, and its number taken.
        File.WriteAllText(Path.Combine(folder, "pic_1.jpg"), "kept");
        window.RadioButton1.Checked = true;
        window.TextBox3.Text = "10";
        string saved = CopyAndCollect(60, 40);
        Assert.Equal("pic_2.jpg", Path.GetFileName(saved));
        Assert.Equal("kept", File.ReadAllText(Path.Combine(folder, "pic_1.jpg")));
        using (var image = new Bitmap(saved))
        {
            Assert.Equal(ImageFormat.Jpeg, image.RawFormat);
            Assert.Equal(new Size(60, 40), image.Size);
        }
    }

    [Fact]
    public void ImageIsResizedWhenHeightAndWidthAreBothGivenAndSavedAsBmp()
    {
        window.RadioButton2.Checked = true;
        window.TextBox3.Text = "10";
        window.TextBox4.Text = "20";
        string saved = CopyAndCollect(60, 40);
        Assert.Equal("pic_0.bmp", Path.GetFileName(saved));
        using (var image = new Bitmap(saved))
        {
            Assert.Equal(ImageFormat.Bmp, image.RawFormat);
            Assert.Equal(new Size(20, 10), image.Size);
        }
    }

    [Fact]
    public void SettingsAreStoredAndShownAgainAtStart()
    {
        window.TextBox3.Text = "abc";
        Assert.Equal("", window.TextBox3.Text);
        window.RadioButton2.Checked = true;
        window.TextBox3.Text = "30";
        window.TextBox4.Text = "40";
        Clipboard_Remover.My.MySettingsProperty.Settings.LastPath = folder;
        Form1 again = new Application().Start();
        Assert.Equal(folder, again.Label2.Text);
        Assert.True(again.RadioButton2.Checked && !again.RadioButton1.Checked);
        Assert.Equal(new[] { "pic", "30", "40" }, new[] { again.TextBox1.Text, again.TextBox3.Text, again.TextBox4.Text });
        again.Close();
    }
}
