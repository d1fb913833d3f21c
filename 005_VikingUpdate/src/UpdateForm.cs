using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Net;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using ICSharpCode.SharpZipLib.Zip;
using Microsoft.VisualBasic.CompilerServices;
using VoyagerCommon.Utility;

[DesignerGenerated]
public sealed class UpdateForm : Form
{
    private IContainer components;
    private Button updateButton;
    private ProgressBar extractProgress;
    private ProgressBar downloadProgress;
    private TextBox logBox;
    private Label statusLabel;
    private Button exitButton;

    public string VersionTag;
    public string PackagePath;

    internal Button UpdateButton
    {
        get
        {
            return this.updateButton;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            EventHandler handler = new EventHandler(this.UpdateButton_Click);
            if (this.updateButton != null)
            {
                this.updateButton.Click -= handler;
            }
            this.updateButton = value;
            if (this.updateButton != null)
            {
                this.updateButton.Click += handler;
            }
        }
    }

    internal ProgressBar ExtractProgress
    {
        get
        {
            return this.extractProgress;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            this.extractProgress = value;
        }
    }

    internal ProgressBar DownloadProgress
    {
        get
        {
            return this.downloadProgress;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            this.downloadProgress = value;
        }
    }

    internal TextBox LogBox
    {
        get
        {
            return this.logBox;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            this.logBox = value;
        }
    }

    internal Label StatusLabel
    {
        get
        {
            return this.statusLabel;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            this.statusLabel = value;
        }
    }

    internal Button ExitButton
    {
        get
        {
            return this.exitButton;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            EventHandler handler = new EventHandler(this.ExitButton_Click);
            if (this.exitButton != null)
            {
                this.exitButton.Click -= handler;
            }
            this.exitButton = value;
            if (this.exitButton != null)
            {
                this.exitButton.Click += handler;
            }
        }
    }

    [DebuggerNonUserCode]
    protected override void Dispose(bool disposing)
    {
        try
        {
            if (disposing && this.components != null)
            {
                this.components.Dispose();
            }
        }
        finally
        {
            base.Dispose(disposing);
        }
    }

    [DebuggerStepThrough]
    private void InitializeComponent()
    {
        ComponentResourceManager resources = new ComponentResourceManager(typeof(UpdateForm));
        this.UpdateButton = new Button();
        this.ExtractProgress = new ProgressBar();
        this.DownloadProgress = new ProgressBar();
        this.LogBox = new TextBox();
        this.StatusLabel = new Label();
        this.ExitButton = new Button();
        this.SuspendLayout();
        this.UpdateButton.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
        this.UpdateButton.Location = new Point(481, 238);
        this.UpdateButton.Name = "button_0";
        this.UpdateButton.Size = new Size(95, 31);
        this.UpdateButton.TabIndex = 1;
        this.UpdateButton.Text = "close";
        this.UpdateButton.UseVisualStyleBackColor = true;
        this.ExtractProgress.Anchor = AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
        this.ExtractProgress.Location = new Point(12, 254);
        this.ExtractProgress.Name = "progressBar_0";
        this.ExtractProgress.Size = new Size(368, 15);
        this.ExtractProgress.TabIndex = 2;
        this.DownloadProgress.Anchor = AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
        this.DownloadProgress.Location = new Point(12, 238);
        this.DownloadProgress.Name = "progressBar_1";
        this.DownloadProgress.Size = new Size(368, 15);
        this.DownloadProgress.TabIndex = 3;
        this.LogBox.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
        this.LogBox.Location = new Point(12, 66);
        this.LogBox.Multiline = true;
        this.LogBox.Name = "textBox_0";
        this.LogBox.ReadOnly = true;
        this.LogBox.ScrollBars = ScrollBars.Both;
        this.LogBox.Size = new Size(564, 162);
        this.LogBox.TabIndex = 5;
        this.LogBox.WordWrap = false;
        this.StatusLabel.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
        this.StatusLabel.BorderStyle = BorderStyle.FixedSingle;
        this.StatusLabel.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point, (byte)0);
        this.StatusLabel.ForeColor = Color.Brown;
        this.StatusLabel.Location = new Point(12, 10);
        this.StatusLabel.Name = "label_0";
        this.StatusLabel.Size = new Size(564, 46);
        this.StatusLabel.TabIndex = 6;
        this.StatusLabel.Text = "please wait...";
        this.StatusLabel.TextAlign = ContentAlignment.MiddleCenter;
        this.ExitButton.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
        this.ExitButton.Location = new Point(383, 238);
        this.ExitButton.Name = "button_1";
        this.ExitButton.Size = new Size(95, 31);
        this.ExitButton.TabIndex = 7;
        this.ExitButton.Text = "cancel";
        this.ExitButton.UseVisualStyleBackColor = true;
        this.AutoScaleDimensions = new SizeF(6f, 13f);
        this.AutoScaleMode = AutoScaleMode.Font;
        this.ClientSize = new Size(588, 276);
        this.Controls.Add(this.ExitButton);
        this.Controls.Add(this.StatusLabel);
        this.Controls.Add(this.LogBox);
        this.Controls.Add(this.DownloadProgress);
        this.Controls.Add(this.ExtractProgress);
        this.Controls.Add(this.UpdateButton);
        this.FormBorderStyle = FormBorderStyle.FixedDialog;
        this.Icon = (Icon)resources.GetObject("$this.Icon");
        this.MaximizeBox = false;
        this.Name = "Form1";
        this.StartPosition = FormStartPosition.CenterScreen;
        this.Text = "Torrito Update 1.4";
        this.ResumeLayout(false);
        this.PerformLayout();
    }

    public UpdateForm()
    {
        this.Load += new EventHandler(this.UpdateForm_Load);
        this.InitializeComponent();
    }

    private void UpdateForm_Load(object sender, EventArgs e)
    {
        this.StatusLabel.Text = "Torrito is updating...";
        if (AppServices.Application.CommandLineArgs.Count != 2)
        {
            MessageBox.Show("This program is part of torrito, dont start it manually", "Torrito Update 1.4", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            this.Close();
        }
    }

    private void Log(string message)
    {
        this.LogBox.AppendText(DateVarie.GetStringaDataRisoluzioneLoggerNOW_Short() + " -> " + message + "\r\n");
        this.LogBox.ScrollToCaret();
    }

    private void UpdateButton_Click(object sender, EventArgs e)
    {
        this.Log("dbg::button1_Click enter");
        this.Log("dbg::application path: " + Directory.GetCurrentDirectory());
        this.UpdateButton.Enabled = false;
        this.DownloadProgress.Value = 0;
        this.ExtractProgress.Value = 0;
        try
        {
            if (AppServices.Application.CommandLineArgs.Count != 2)
            {
                throw new Exception("This program is part of torrito, dont start it manually");
            }
            this.VersionTag = AppServices.Application.CommandLineArgs[0];
            this.PackagePath = AppServices.Application.CommandLineArgs[1];
            this.Log("dbg::update file: " + this.VersionTag);
            this.Log("dbg::temp file: " + this.PackagePath);
            WebResponse response = ((HttpWebRequest)WebRequest.Create("http://" + this.PackagePath)).GetResponse();
            byte[] buffer = new byte[checked((int)(response.ContentLength + 16384L) + 1)];
            this.DownloadProgress.Maximum = checked((int)response.ContentLength);
            this.Log("dbg::update size: " + Numeri.GetMegaByteFromByteNumber((long)this.DownloadProgress.Maximum) + " Mb");
            this.Log("dbg::download update...");
            BinaryReader reader = new BinaryReader(response.GetResponseStream());
            int offset = 0;
            while (offset < response.ContentLength)
            {
                int read = reader.Read(buffer, offset, 8192);
                if (read == 0)
                {
                    break;
                }
                offset = checked(offset + read);
                this.DownloadProgress.Value = checked(this.DownloadProgress.Value + read);
                Application.DoEvents();
            }
            reader.Close();
            buffer = (byte[])Utils.CopyArray(buffer, new byte[checked((int)(response.ContentLength - 1L) + 1)]);
            this.Log("dbg::write update file to " + Directory.GetCurrentDirectory());
            FileStream fileStream = new FileStream(this.PackagePath, FileMode.Create);
            BinaryWriter binaryWriter = new BinaryWriter(fileStream);
            binaryWriter.Write(buffer);
            binaryWriter.Close();
            fileStream.Close();
            this.Log("dbg::prepare directory...");
            if (Directory.Exists("temp"))
            {
                this.Log("dbg::temp directory gia esiste, cancello i file...");
                string[] files = Directory.GetFiles("temp");
                for (int i = 0; i < files.Length; i = checked(i + 1))
                {
                    File.Delete(files[i]);
                }
            }
            else
            {
                Directory.CreateDirectory("temp");
            }
            this.Log("dbg::unzip update");
            new FastZip().ExtractZip(this.PackagePath, Directory.GetCurrentDirectory() + "\\temp", string.Empty);
            this.Log("dbg::install...");
            string targetDirectory = Directory.GetCurrentDirectory().Replace("VoyagerComuni\\VoyagerSuite_Updater", string.Empty);
            this.Log("dbg::write to " + targetDirectory);
            string[] extractedFiles = Directory.GetFiles("temp");
            this.ExtractProgress.Maximum = extractedFiles.Length;
            this.ExtractProgress.Value = 0;
            for (int j = 0; j < extractedFiles.Length; j = checked(j + 1))
            {
                string file = extractedFiles[j];
                File.Copy(file, targetDirectory + "\\" + Path.GetFileName(file), true);
                this.ExtractProgress.Value = checked(this.ExtractProgress.Value + 1);
                File.Delete(file);
                Application.DoEvents();
            }
            this.Log("dbg::delete files...");
            Directory.Delete("temp");
            File.Delete(this.PackagePath);
            this.Log("dbg::done update to file " + this.VersionTag);
            MessageBox.Show("the program has been updated", this.Text, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            this.Close();
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            MessageBox.Show("Exception:\r\n" + ex.Message, this.Text, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            ProjectData.ClearProjectError();
        }
        finally
        {
            this.UpdateButton.Enabled = true;
        }
    }

    [MethodImpl(MethodImplOptions.NoInlining | MethodImplOptions.NoOptimization)]
    private void ExitButton_Click(object sender, EventArgs e)
    {
        this.Close();
        ProjectData.EndApp();
    }
}
