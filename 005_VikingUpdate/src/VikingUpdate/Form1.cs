/*
 * Downloads an update archive named on the command line, unpacks it into a "temp" folder under the
 * current directory and copies the extracted files into the parent directory, overwriting existing
 * ones. Form1_Load closes the form unless exactly two arguments are given, a version and a zip
 * file name. The start button checks this again and runs the whole update on the UI thread,
 * calling Application.DoEvents so the progress bars keep painting. pbLib counts downloaded bytes,
 * pb counts copied files, and ScrivoEcho logs each step.
 */
using System;
using System.Windows.Forms;
using System.Net;
using System.IO;
using System.Configuration;
using System.Runtime.CompilerServices;
using ICSharpCode.SharpZipLib.Zip;
using VoyagerCommon.Utility;

namespace VikingUpdate
{
	public partial class Form1
	{
      public Form1()
      {
         // Hooked here so Form1_Load runs the argument check when the form first loads.
         this.Load += Form1_Load;
         this.InitializeComponent();
      }
		/// <summary>
		/// Read from the app setting of the same name, with a built-in default if it is absent; the
		/// zip name is appended directly, so the value must end with a slash.
		/// </summary>
		public static string WEB_LINK_UPDATE_ROOT = ConfigurationManager.AppSettings["WEB_LINK_UPDATE_ROOT"] ?? "http://www.update-host.example/viking/";
		public const int PACKET_SIZE = 8192;

		/// <summary>
		/// First command-line argument, used only in log messages.
		/// </summary>
		public string VersioneAttuale;
		/// <summary>
		/// Second argument, used both as the suffix of the download URL and as the local file name
		/// in the current directory.
		/// </summary>
		public string ZipFileName;

        private void Form1_Load(object sender, EventArgs e)
        {
            this.labTesto.Text = "Waiting/Verify Viking Application is closed and click on Start Update Button.\r\nThis operation must require several minutes , depends on your internet connection speed.";

            //Verifico Se ho passati i parametri giusti
            if (My.MyProject.Application.CommandLineArgs.Count != 2) {
                MessageBox.Show("Bad Call to Update Process!", "Viking Update", MessageBoxButtons.OK, MessageBoxIcon.Error);
               this.Close();
               return;
            }
         }

        /// <summary>
        /// Prefixes each line with a timestamp and scrolls so the newest entry stays visible.
        /// </summary>
        private void ScrivoEcho(string testo)
        {
            Echo.AppendText(DateVarie.GetStringaDataRisoluzioneLoggerNOW_Short() + " - " + testo + "\r\n");
            Echo.ScrollToCaret();
        }

		private void cmdAvviaAggiornamento_Click(object sender, EventArgs e)
		{
		   this.ScrivoEcho("Start Update Process...");
		   this.ScrivoEcho("App Directory " + System.IO.Directory.GetCurrentDirectory());
		   // Blocks a second run while DoEvents pumps clicks; the finally block turns it back on,
		   // whether the update succeeds or fails.
		   this.cmdAvviaAggiornamento.Enabled = false;
		   this.pbLib.Value = 0;
		   this.pb.Value = 0;
		   try
		   {
			  //Verifico Se ho passati i parametri giusti
			  if (My.MyProject.Application.CommandLineArgs.Count != 2)
			  {
				 // Lands in the catch below, so the user sees the message in an error box.
				 throw new Exception("Bad Call to Update Process!");
			  }

			  this.VersioneAttuale = My.MyProject.Application.CommandLineArgs[0];
			  this.ZipFileName = My.MyProject.Application.CommandLineArgs[1];

			  this.ScrivoEcho("Found New Version : " + this.VersioneAttuale);
			  this.ScrivoEcho("Starting Download file : " + this.ZipFileName);

			  //Inizio Download
			  HttpWebRequest myReq;
			  WebResponse wResp;
			  BinaryReader reader;
			  byte[] buffer;
			  int PacketSize = 0;
			  int TotSizeRead = 0;


			  myReq = (HttpWebRequest) WebRequest.Create(WEB_LINK_UPDATE_ROOT + this.ZipFileName);
			  wResp = myReq.GetResponse();
			  // ContentLength plus 16384 plus one leaves room for a full 8192-byte read at any
			  // offset below ContentLength; for a 20000-byte file, a read at offset 16384 reaches
			  // at most 24576, well under 36385.
			  buffer = new byte[(int) (wResp.ContentLength + 16384L) + 1];

			  this.pbLib.Maximum = (int) wResp.ContentLength;
			  this.ScrivoEcho("File Size : " + VoyagerCommon.Utility.Numeri.GetMegaByteFromByteNumber(this.pbLib.Maximum) + " [MB]");
			  this.ScrivoEcho("Download......");

			  reader = new BinaryReader(wResp.GetResponseStream());

			  // Stops once ContentLength bytes have arrived, or earlier if a read returns zero.
			  while (!(TotSizeRead >= wResp.ContentLength))
			  {
				 PacketSize = reader.Read(buffer, TotSizeRead, PACKET_SIZE);
				 if (PacketSize == 0) break;
				 TotSizeRead += PacketSize;
				 this.pbLib.Value += PacketSize;
				 Application.DoEvents();
			  }

			  //Aggiusto anche la lunghezza buffer

			  reader.Close();
			  // Trims the spare space so the file written holds exactly ContentLength bytes.
			  Array.Resize(ref buffer, System.Convert.ToInt32(wResp.ContentLength));

			  this.ScrivoEcho("Write File to Directory " + System.IO.Directory.GetCurrentDirectory());

			  //Apro file nella directory corrente e ci scrivo dentro
			  var FileDest = new FileStream(this.ZipFileName, FileMode.Create);
			  var FileDestWriter = new BinaryWriter(FileDest);
			  FileDestWriter.Write(buffer);
			  FileDestWriter.Close();
			  FileDest.Close();

			  this.ScrivoEcho("Crate Temp Directory for Uncompress..");

			  //Scompatto il File nella cartella Temp
			  if (Directory.Exists("temp"))
			  {
				 this.ScrivoEcho("Erase previous Temp Directory..");
				 string[] Flist = Directory.GetFiles("temp");
				 for (int i = 0; i <= Flist.Length - 1; i++)
					File.Delete(Flist[i]);
			  }
			  else
			  {
				 Directory.CreateDirectory("temp");
			  }
			  this.ScrivoEcho("Uncompress files..");
			  //Uso la libreria esterna per scompattare

			  var ZipFileSC = new FastZip();
			  // An empty filter makes FastZip extract every entry.
			  ZipFileSC.ExtractZip(this.ZipFileName, Path.Combine(Directory.GetCurrentDirectory(), "temp"), "");

			  this.ScrivoEcho("File Update locally..");

			  //Prendo la cartella di esecuzione del Viking mettendo le modifiche
			  string VikingPath = Directory.GetParent(Directory.GetCurrentDirectory()).FullName;
			  this.ScrivoEcho("Scrivo Update in Directory " + VikingPath);

			  string[] NewVersionFile;
			  NewVersionFile = Directory.GetFiles("temp");

			  this.pb.Maximum = NewVersionFile.Length;
			  this.pb.Value = 0;

			  foreach (string filename in NewVersionFile)
			  {
				 // Each file replaces any same-named file in the parent folder and is then
				 // deleted, leaving temp empty for the non-recursive Directory.Delete.
				 File.Copy(filename, Path.Combine(VikingPath, new FileInfo(filename).Name), true);
				 this.pb.Value++;
				 File.Delete(filename);
				 Application.DoEvents();
			  }

			  this.ScrivoEcho("Remove temp directory and files..");

			  //Cancello le cartelle ed files temporanei
			  Directory.Delete("temp");
			  File.Delete(this.ZipFileName);

			  this.ScrivoEcho("Viking updated to " + this.VersioneAttuale);
			  MessageBox.Show(" Operation completed !", this.Text, MessageBoxButtons.OK, MessageBoxIcon.Information);
			  this.Close();
		   }
		   catch (Exception ex)
		   {
			  MessageBox.Show("Error During Update Process : " + ex.Message, this.Text, MessageBoxButtons.OK, MessageBoxIcon.Error);
		   }
		   finally
		   {
			  this.cmdAvviaAggiornamento.Enabled = true;
		   }

		}

		[MethodImpl(MethodImplOptions.NoOptimization | MethodImplOptions.NoInlining)]
		private void cmdCancel_Click(object sender, EventArgs e)
		{
		   this.Close();
		   // Close alone only shuts the form; EndApp then ends the whole process.
		   Microsoft.VisualBasic.CompilerServices.ProjectData.EndApp();
		}
	}
}
