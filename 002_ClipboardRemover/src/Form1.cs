/*
 * Watches the clipboard and, while capture is switched on, saves each image found there into a
 * chosen folder in the format picked by the radio buttons, optionally resized, then clears the
 * clipboard. The folder, name prefix, format and dimensions live in the application settings.
 * Form1_Load copies them into the controls, and each control's change handler writes its value
 * back and saves it at once through GravarSettings. The property setters attach the event handlers
 * as InitializeComponent assigns each control, so no handler is connected before that call.
 * Button2 starts and stops Timer1, whose Tick handler does the capture and gets a free file name
 * from FreeFileName.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;
using CaptureIt;

namespace Clipboard_Remover
{
    /// <summary>
    /// The form holds both the settings UI and the capture loop. Label2.Text doubles as the target
    /// folder that FreeFileName reads.
    /// </summary>
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public class Form1 : Form
    {
        private System.ComponentModel.IContainer components;

        private Button _Button1;
        private Label _Label1;
        private Label _Label2;
        private FolderBrowserDialog _FolderBrowserDialog1;
        private GroupBox _GroupBox2;
        private GroupBox _GroupBox3;
        private TextBox _TextBox1;
        private Label _Label3;
        private GroupBox _GroupBox4;
        private TextBox _TextBox4;
        private TextBox _TextBox3;
        private Label _Label5;
        private Label _Label6;
        private RadioButton _RadioButton2;
        private RadioButton _RadioButton1;
        private Timer _Timer1;
        private Button _Button2;

        /// <summary>
        /// Source of the clipboard calls in Timer1_Tick: ContainsImage, GetImage and Clear.
        /// </summary>
        private Microsoft.VisualBasic.Devices.Computer Clipo;

        public Form1()
        {
            // Form1_Load only runs when the form is first shown, after InitializeComponent has
            // created the controls it fills.
            Load += Form1_Load;
            Clipo = new Microsoft.VisualBasic.Devices.Computer();
            // Creating the controls through the properties below is what attaches the Click,
            // TextChanged, CheckedChanged and Tick handlers.
            InitializeComponent();
        }

        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                // components holds only Timer1, so this releases the timer. base.Dispose sits in
                // finally so it runs even if that call throws.
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();

            this.Button1 = new Button();
            this.Label1 = new Label();
            this.Label2 = new Label();
            this.FolderBrowserDialog1 = new FolderBrowserDialog();
            this.GroupBox2 = new GroupBox();
            this.GroupBox3 = new GroupBox();
            this.TextBox1 = new TextBox();
            this.Label3 = new Label();
            this.GroupBox4 = new GroupBox();
            this.TextBox4 = new TextBox();
            this.TextBox3 = new TextBox();
            this.Label5 = new Label();
            this.Label6 = new Label();
            this.RadioButton1 = new RadioButton();
            this.RadioButton2 = new RadioButton();
            this.Timer1 = new Timer(this.components);
            this.Button2 = new Button();

            this.GroupBox2.SuspendLayout();
            this.GroupBox3.SuspendLayout();
            this.GroupBox4.SuspendLayout();
            this.SuspendLayout();

            // Button1
            this.Button1.Location = new Point(525, 9);
            this.Button1.Name = "Button1";
            this.Button1.Size = new Size(25, 23);
            this.Button1.TabIndex = 0;
            this.Button1.Text = "...";
            this.Button1.UseVisualStyleBackColor = true;

            // Label1
            this.Label1.AutoSize = true;
            this.Label1.Location = new Point(12, 9);
            this.Label1.Name = "Label1";
            this.Label1.Size = new Size(51, 13);
            this.Label1.TabIndex = 1;
            this.Label1.Text = "File Path:";

            // Label2
            this.Label2.BorderStyle = BorderStyle.Fixed3D;
            this.Label2.Location = new Point(69, 9);
            this.Label2.Name = "Label2";
            this.Label2.Size = new Size(450, 36);
            this.Label2.TabIndex = 2;

            // GroupBox2
            this.GroupBox2.Controls.Add(this.RadioButton2);
            this.GroupBox2.Controls.Add(this.RadioButton1);
            this.GroupBox2.Location = new Point(15, 57);
            this.GroupBox2.Name = "GroupBox2";
            this.GroupBox2.Size = new Size(137, 74);
            this.GroupBox2.TabIndex = 7;
            this.GroupBox2.TabStop = false;
            this.GroupBox2.Text = "Image Types";

            // GroupBox3
            this.GroupBox3.Controls.Add(this.TextBox1);
            this.GroupBox3.Controls.Add(this.Label3);
            this.GroupBox3.Location = new Point(158, 57);
            this.GroupBox3.Name = "GroupBox3";
            this.GroupBox3.Size = new Size(249, 74);
            this.GroupBox3.TabIndex = 8;
            this.GroupBox3.TabStop = false;
            this.GroupBox3.Text = "Names";

            // TextBox1
            this.TextBox1.Location = new Point(56, 30);
            this.TextBox1.Name = "TextBox1";
            this.TextBox1.Size = new Size(187, 20);
            this.TextBox1.TabIndex = 2;

            // Label3
            this.Label3.AutoSize = true;
            this.Label3.Location = new Point(6, 33);
            this.Label3.Name = "Label3";
            this.Label3.Size = new Size(44, 13);
            this.Label3.TabIndex = 0;
            this.Label3.Text = "Images:";

            // GroupBox4
            this.GroupBox4.Controls.Add(this.TextBox4);
            this.GroupBox4.Controls.Add(this.TextBox3);
            this.GroupBox4.Controls.Add(this.Label5);
            this.GroupBox4.Controls.Add(this.Label6);
            this.GroupBox4.Location = new Point(413, 58);
            this.GroupBox4.Name = "GroupBox4";
            this.GroupBox4.Size = new Size(137, 74);
            this.GroupBox4.TabIndex = 9;
            this.GroupBox4.TabStop = false;
            this.GroupBox4.Text = "Custom Dimensions";

            // TextBox4
            this.TextBox4.Location = new Point(56, 43);
            this.TextBox4.Name = "TextBox4";
            this.TextBox4.Size = new Size(75, 20);
            this.TextBox4.TabIndex = 3;

            // TextBox3
            this.TextBox3.Location = new Point(56, 19);
            this.TextBox3.Name = "TextBox3";
            this.TextBox3.Size = new Size(75, 20);
            this.TextBox3.TabIndex = 2;

            // Label5
            this.Label5.AutoSize = true;
            this.Label5.Location = new Point(9, 46);
            this.Label5.Name = "Label5";
            this.Label5.Size = new Size(38, 13);
            this.Label5.TabIndex = 1;
            this.Label5.Text = "Width:";

            // Label6
            this.Label6.AutoSize = true;
            this.Label6.Location = new Point(6, 22);
            this.Label6.Name = "Label6";
            this.Label6.Size = new Size(41, 13);
            this.Label6.TabIndex = 0;
            this.Label6.Text = "Height:";

            // RadioButton1
            this.RadioButton1.AutoSize = true;
            this.RadioButton1.Location = new Point(47, 21);
            this.RadioButton1.Name = "RadioButton1";
            this.RadioButton1.Size = new Size(42, 17);
            this.RadioButton1.TabIndex = 5;
            this.RadioButton1.TabStop = true;
            this.RadioButton1.Text = "Jpg";
            this.RadioButton1.UseVisualStyleBackColor = true;

            // RadioButton2
            this.RadioButton2.AutoSize = true;
            this.RadioButton2.Location = new Point(47, 43);
            this.RadioButton2.Name = "RadioButton2";
            this.RadioButton2.Size = new Size(46, 17);
            this.RadioButton2.TabIndex = 6;
            this.RadioButton2.TabStop = true;
            this.RadioButton2.Text = "Bmp";
            this.RadioButton2.UseVisualStyleBackColor = true;

            // Button2
            this.Button2.Location = new Point(482, 138);
            this.Button2.Name = "Button2";
            this.Button2.Size = new Size(68, 23);
            this.Button2.TabIndex = 10;
            this.Button2.Text = "Activate";
            this.Button2.UseVisualStyleBackColor = true;

            // Form1
            this.AutoScaleDimensions = new SizeF(6.0f, 13.0f);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.ClientSize = new Size(558, 167);
            this.Controls.Add(this.Button2);
            this.Controls.Add(this.GroupBox4);
            this.Controls.Add(this.GroupBox3);
            this.Controls.Add(this.GroupBox2);
            this.Controls.Add(this.Label2);
            this.Controls.Add(this.Label1);
            this.Controls.Add(this.Button1);
            this.Name = "Form1";
            this.Text = "Screen Shot Grabber";

            this.GroupBox2.ResumeLayout(false);
            this.GroupBox2.PerformLayout();
            this.GroupBox3.ResumeLayout(false);
            this.GroupBox3.PerformLayout();
            this.GroupBox4.ResumeLayout(false);
            this.GroupBox4.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        internal virtual Button Button1
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get { return _Button1; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                // The setter detaches from the old button before the swap, so a replaced control
                // no longer calls Button1_Click. Every setter that wires an event follows this
                // pattern, and Synchronized locks the instance while it runs.
                if (_Button1 != null)
                {
                    _Button1.Click -= Button1_Click;
                }
                _Button1 = value;
                if (_Button1 != null)
                {
                    _Button1.Click += Button1_Click;
                }
            }
        }

        internal virtual Label Label1
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get { return _Label1; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _Label1 = value; }
        }

        internal virtual Label Label2
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get { return _Label2; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _Label2 = value; }
        }

        internal virtual FolderBrowserDialog FolderBrowserDialog1
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get { return _FolderBrowserDialog1; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _FolderBrowserDialog1 = value; }
        }

        internal virtual GroupBox GroupBox2
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get { return _GroupBox2; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _GroupBox2 = value; }
        }

        internal virtual GroupBox GroupBox3
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get { return _GroupBox3; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _GroupBox3 = value; }
        }

        internal virtual TextBox TextBox1
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get { return _TextBox1; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_TextBox1 != null)
                {
                    _TextBox1.TextChanged -= TextBox1_TextChanged;
                }
                _TextBox1 = value;
                if (_TextBox1 != null)
                {
                    _TextBox1.TextChanged += TextBox1_TextChanged;
                }
            }
        }

        internal virtual Label Label3
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get { return _Label3; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _Label3 = value; }
        }

        internal virtual GroupBox GroupBox4
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get { return _GroupBox4; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _GroupBox4 = value; }
        }

        internal virtual TextBox TextBox4
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get { return _TextBox4; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_TextBox4 != null)
                {
                    _TextBox4.TextChanged -= TextBox4_TextChanged;
                }
                _TextBox4 = value;
                if (_TextBox4 != null)
                {
                    _TextBox4.TextChanged += TextBox4_TextChanged;
                }
            }
        }

        internal virtual TextBox TextBox3
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get { return _TextBox3; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_TextBox3 != null)
                {
                    _TextBox3.TextChanged -= TextBox3_TextChanged;
                }
                _TextBox3 = value;
                if (_TextBox3 != null)
                {
                    _TextBox3.TextChanged += TextBox3_TextChanged;
                }
            }
        }

        internal virtual Label Label5
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get { return _Label5; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _Label5 = value; }
        }

        internal virtual Label Label6
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get { return _Label6; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set { _Label6 = value; }
        }

        internal virtual RadioButton RadioButton2
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get { return _RadioButton2; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_RadioButton2 != null)
                {
                    _RadioButton2.CheckedChanged -= RadioButton2_CheckedChanged;
                }
                _RadioButton2 = value;
                if (_RadioButton2 != null)
                {
                    _RadioButton2.CheckedChanged += RadioButton2_CheckedChanged;
                }
            }
        }

        internal virtual RadioButton RadioButton1
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get { return _RadioButton1; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_RadioButton1 != null)
                {
                    _RadioButton1.CheckedChanged -= RadioButton1_CheckedChanged;
                }
                _RadioButton1 = value;
                if (_RadioButton1 != null)
                {
                    _RadioButton1.CheckedChanged += RadioButton1_CheckedChanged;
                }
            }
        }

        internal virtual Timer Timer1
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get { return _Timer1; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_Timer1 != null)
                {
                    _Timer1.Tick -= Timer1_Tick;
                }
                _Timer1 = value;
                if (_Timer1 != null)
                {
                    _Timer1.Tick += Timer1_Tick;
                }
            }
        }

        internal virtual Button Button2
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get { return _Button2; }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_Button2 != null)
                {
                    _Button2.Click -= Button2_Click;
                }
                _Button2 = value;
                if (_Button2 != null)
                {
                    _Button2.Click += Button2_Click;
                }
            }
        }

        private void Button1_Click(object sender, EventArgs e)
        {
            // Only an OK result changes anything. Cancelling keeps the previous folder in Label2
            // and in the settings.
            if (FolderBrowserDialog1.ShowDialog() == DialogResult.OK)
            {
                Label2.Text = FolderBrowserDialog1.SelectedPath;
                // The path is stored and saved at once, so the next start shows it again through
                // Form1_Load.
                My.MySettingsProperty.Settings.LastPath = FolderBrowserDialog1.SelectedPath;
                GravarSettings();
            }
        }

        private void Form1_Load(object sender, EventArgs e)
        {
            // Assigning values here raises the controls' change handlers, so loading writes each
            // setting back and saves it again. A stored height or width that isn't numeric is
            // cleared by those handlers and saved as empty.
            Label2.Text = My.MySettingsProperty.Settings.LastPath;

            // If neither flag is set, both radio buttons stay unchecked, and Timer1_Tick then
            // writes no file but still clears the clipboard.
            if (My.MySettingsProperty.Settings.Jpg)
            {
                RadioButton1.Checked = true;
                RadioButton2.Checked = false;
            }
            else if (My.MySettingsProperty.Settings.Bmp)
            {
                RadioButton1.Checked = false;
                RadioButton2.Checked = true;
            }

            TextBox1.Text = My.MySettingsProperty.Settings.ImagesName;
            TextBox3.Text = My.MySettingsProperty.Settings.Height;
            TextBox4.Text = My.MySettingsProperty.Settings.Width;
        }

        private void RadioButton1_CheckedChanged(object sender, EventArgs e)
        {
            // The handler only acts on being checked. Unchecking RadioButton2 below raises its
            // handler, which sees Checked false and does nothing, so each switch saves once and
            // exactly one format flag stays true.
            if (RadioButton1.Checked)
            {
                RadioButton2.Checked = false;
                My.MySettingsProperty.Settings.Jpg = true;
                My.MySettingsProperty.Settings.Bmp = false;
                GravarSettings();
            }
        }

        private void RadioButton2_CheckedChanged(object sender, EventArgs e)
        {
            // Mirror of RadioButton1_CheckedChanged for the bitmap format.
            if (RadioButton2.Checked)
            {
                RadioButton1.Checked = false;
                My.MySettingsProperty.Settings.Jpg = false;
                My.MySettingsProperty.Settings.Bmp = true;
                GravarSettings();
            }
        }

        private void TextBox1_TextChanged(object sender, EventArgs e)
        {
            // Every keystroke saves the prefix. An empty prefix still gives names such as
            // "_3.jpg".
            My.MySettingsProperty.Settings.ImagesName = TextBox1.Text;
            GravarSettings();
        }

        private void TextBox3_TextChanged(object sender, EventArgs e)
        {
            // Empty is allowed and means no height. Text that IsNumeric rejects, such as "12a",
            // empties the box. That assignment re-enters this handler with an empty string, which
            // passes the check, so the stored height becomes empty. Text like "480" is kept and
            // stored as typed.
            if (!string.IsNullOrEmpty(TextBox3.Text) && !Microsoft.VisualBasic.Information.IsNumeric(TextBox3.Text))
            {
                TextBox3.Text = string.Empty;
            }
            My.MySettingsProperty.Settings.Height = TextBox3.Text;
            GravarSettings();
        }

        private void TextBox4_TextChanged(object sender, EventArgs e)
        {
            // Same rule as TextBox3_TextChanged, applied to the width.
            if (!string.IsNullOrEmpty(TextBox4.Text) && !Microsoft.VisualBasic.Information.IsNumeric(TextBox4.Text))
            {
                TextBox4.Text = string.Empty;
            }
            My.MySettingsProperty.Settings.Width = TextBox4.Text;
            GravarSettings();
        }

        private void GravarSettings()
        {
            // Save persists the current values and Reload reads them back. Because every change
            // calls this, settings are persisted once per edit.
            My.MySettingsProperty.Settings.Save();
            My.MySettingsProperty.Settings.Reload();
        }

        private void Button2_Click(object sender, EventArgs e)
        {
            // The caption doubles as the on/off state. Either start caption switches capture on,
            // and any other caption, including "Deactivate", switches it off.
            if (Button2.Text == "Activate" || Button2.Text == "Activar")
            {
                Button2.Text = "Deactivate";
                // Timer1's Interval is not set in InitializeComponent, so ticks come at the
                // Timer's default rate.
                Timer1.Enabled = true;
            }
            else
            {
                Button2.Text = "Activate";
                Timer1.Enabled = false;
            }
        }

        private void Timer1_Tick(object sender, EventArgs e)
        {
            // A tick with no image on the clipboard does nothing, so text copied while capture is
            // on is left alone.
            if (Clipo.Clipboard.ContainsImage())
            {
                Image clipImage = Clipo.Clipboard.GetImage();
                // The image is copied into a new Bitmap so the clipboard's Image can be disposed
                // straight away. bt is the bitmap that gets resized, saved and finally disposed.
                Bitmap bt = new Bitmap(clipImage);
                clipImage.Dispose();
                // -1 marks a dimension left blank. The change handlers clear non-numeric text, so
                // a non-empty box holds text that Conversions.ToInteger is given to turn into an
                // int.
                int newHeight = -1;
                int newWidth = -1;
                if (!string.IsNullOrEmpty(TextBox3.Text))
                    newHeight = Conversions.ToInteger(TextBox3.Text);
                if (!string.IsNullOrEmpty(TextBox4.Text))
                    newWidth = Conversions.ToInteger(TextBox4.Text);

                // Resizing needs both values, and 0 counts as set. With height 600 and width 800,
                // this calls GetImageResized(800, 600, …), width first. With only one dimension
                // set, the image keeps its own size.
                if (newHeight > -1 && newWidth > -1)
                {
                    // The using disposes the bitmap from before the resize once the call returns.
                    // bt then refers to the bitmap the call returned.
                    using (Bitmap copied = bt)
                        bt = Engine.GetImageResized(newWidth, newHeight, copied);
                }

                // For JPEG, the ".jpg" name is handed to Engine.ConvertImage. For bitmap, the
                // image is saved directly with the BMP format. If neither button is checked, no
                // file is written.
                if (RadioButton1.Checked)
                {
                    Engine.ConvertImage(bt, FreeFileName(".jpg"));
                }
                else if (RadioButton2.Checked)
                {
                    bt.Save(FreeFileName(".bmp"), ImageFormat.Bmp);
                }

                bt.Dispose();
                // Clearing after the save stops the same clipboard image from being saved again on
                // the next tick. It also discards whatever else was on the clipboard.
                Clipo.Clipboard.Clear();
            }
        }

        /// <summary>
        /// The number starts at the count of files already in the folder, so with 3 files present
        /// the next name is "&lt;name&gt;_3.jpg". Any other file in the folder raises the count, and
        /// where a deleted file left that name taken, the number goes up until the name is free, so
        /// no saved picture is overwritten.
        /// </summary>
        private string FreeFileName(string extension)
        {
            int number = My.MyProject.Computer.FileSystem.GetFiles(Label2.Text).Count;
            string fileName;
            // With folder "Shots", prefix "shot" and number 3, this tries "Shots\shot_3.jpg". The
            // post-increment means a taken name moves the next try to 4.
            do
                fileName = Label2.Text + System.IO.Path.DirectorySeparatorChar + TextBox1.Text + "_" + number++ + extension;
            while (System.IO.File.Exists(fileName));
            return fileName;
        }
    }
}
