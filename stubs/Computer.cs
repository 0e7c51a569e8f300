// Stand-in for Mono on X11. There the Windows Forms clipboard carries no image: after SetImage,
// ContainsImage() is true but GetImage() returns null, and an image copied by another program
// makes GetDataObject throw. ClipboardRemover compiles this file only where the build is not on
// Windows, so this type takes the place of the runtime's Computer. It keeps FileSystem through
// ServerComputer and hands the clipboard to Debian's xclip, on the CLIPBOARD selection.
using System.Diagnostics;
using System.Drawing;
using System.IO;

namespace Microsoft.VisualBasic.Devices
{
    public class Computer : ServerComputer
    {
        public ClipboardProxy Clipboard { get; } = new ClipboardProxy();

        public class ClipboardProxy
        {
            public bool ContainsImage()
            {
                return new StreamReader(Xclip("-o -t TARGETS")).ReadToEnd().Contains("image/png");
            }

            public Image GetImage()
            {
                return Image.FromStream(Xclip("-o -t image/png"));
            }

            /// <summary>Takes the selection with empty input, so no other program's picture stays on it.</summary>
            public void Clear()
            {
                using (Process xclip = Process.Start(new ProcessStartInfo("xclip", "-selection clipboard -i") { UseShellExecute = false, RedirectStandardInput = true }))
                {
                    xclip.StandardInput.Close();
                    xclip.WaitForExit();
                }
            }

            /// <summary>What xclip writes for the selection, empty when nothing owns it.</summary>
            private static MemoryStream Xclip(string arguments)
            {
                var output = new MemoryStream();
                var start = new ProcessStartInfo("xclip", "-selection clipboard " + arguments) { UseShellExecute = false, RedirectStandardOutput = true, RedirectStandardError = true };
                using (Process xclip = Process.Start(start))
                {
                    xclip.StandardOutput.BaseStream.CopyTo(output);
                    xclip.StandardError.ReadToEnd();
                    xclip.WaitForExit();
                }
                output.Position = 0;
                return output;
            }
        }
    }
}
