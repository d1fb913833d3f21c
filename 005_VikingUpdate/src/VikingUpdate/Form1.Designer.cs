using System;
using System.Windows.Forms;
using System.Drawing;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace VikingUpdate
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	public partial class Form1 : System.Windows.Forms.Form
	{


		//Form remplace la méthode Dispose pour nettoyer la liste des composants.
		[System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try
			{
				if ((disposing && (components != null)))
				{
					components.Dispose();
				}
			}
			finally
			{
				base.Dispose(disposing);
			}
		}

		//Requis par le Concepteur Windows Form
		private System.ComponentModel.IContainer components;

		//REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
		//Elle peut être modifiée en utilisant le Concepteur Windows Form.  
		//Ne la modifiez pas en utilisant l'éditeur de code.
		[System.Diagnostics.DebuggerStepThrough()]
		private void InitializeComponent()
		{
         System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Form1));
         this.cmdAvviaAggiornamento = new System.Windows.Forms.Button();
         this.pb = new System.Windows.Forms.ProgressBar();
         this.pbLib = new System.Windows.Forms.ProgressBar();
         this.Echo = new System.Windows.Forms.TextBox();
         this.labTesto = new System.Windows.Forms.Label();
         this.cmdCancel = new System.Windows.Forms.Button();
         this.SuspendLayout();
         // 
         // cmdAvviaAggiornamento
         // 
         this.cmdAvviaAggiornamento.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
         this.cmdAvviaAggiornamento.Location = new System.Drawing.Point(481, 238);
         this.cmdAvviaAggiornamento.Name = "cmdAvviaAggiornamento";
         this.cmdAvviaAggiornamento.Size = new System.Drawing.Size(95, 31);
         this.cmdAvviaAggiornamento.TabIndex = 1;
         this.cmdAvviaAggiornamento.Text = "Start Update";
         this.cmdAvviaAggiornamento.UseVisualStyleBackColor = true;
         // 
         // pb
         // 
         this.pb.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)
                     | System.Windows.Forms.AnchorStyles.Right)));
         this.pb.Location = new System.Drawing.Point(12, 254);
         this.pb.Name = "pb";
         this.pb.Size = new System.Drawing.Size(368, 15);
         this.pb.TabIndex = 2;
         // 
         // pbLib
         // 
         this.pbLib.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)
                     | System.Windows.Forms.AnchorStyles.Right)));
         this.pbLib.Location = new System.Drawing.Point(12, 238);
         this.pbLib.Name = "pbLib";
         this.pbLib.Size = new System.Drawing.Size(368, 15);
         this.pbLib.TabIndex = 3;
         // 
         // Echo
         // 
         this.Echo.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                     | System.Windows.Forms.AnchorStyles.Left)
                     | System.Windows.Forms.AnchorStyles.Right)));
         this.Echo.Location = new System.Drawing.Point(12, 66);
         this.Echo.Multiline = true;
         this.Echo.Name = "Echo";
         this.Echo.ReadOnly = true;
         this.Echo.ScrollBars = System.Windows.Forms.ScrollBars.Both;
         this.Echo.Size = new System.Drawing.Size(564, 162);
         this.Echo.TabIndex = 5;
         this.Echo.WordWrap = false;
         // 
         // labTesto
         // 
         this.labTesto.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                     | System.Windows.Forms.AnchorStyles.Right)));
         this.labTesto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
         this.labTesto.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
         this.labTesto.ForeColor = System.Drawing.Color.Brown;
         this.labTesto.Location = new System.Drawing.Point(12, 10);
         this.labTesto.Name = "labTesto";
         this.labTesto.Size = new System.Drawing.Size(564, 46);
         this.labTesto.TabIndex = 6;
         this.labTesto.Text = "Label1";
         this.labTesto.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
         // 
         // cmdCancel
         // 
         this.cmdCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
         this.cmdCancel.Location = new System.Drawing.Point(383, 238);
         this.cmdCancel.Name = "cmdCancel";
         this.cmdCancel.Size = new System.Drawing.Size(95, 31);
         this.cmdCancel.TabIndex = 7;
         this.cmdCancel.Text = "Cancel";
         this.cmdCancel.UseVisualStyleBackColor = true;
         // 
         // Form1
         // 
         this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
         this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
         this.ClientSize = new System.Drawing.Size(588, 276);
         this.Controls.Add(this.cmdCancel);
         this.Controls.Add(this.labTesto);
         this.Controls.Add(this.Echo);
         this.Controls.Add(this.pbLib);
         this.Controls.Add(this.pb);
         this.Controls.Add(this.cmdAvviaAggiornamento);
         this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
         this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
         this.MaximizeBox = false;
         this.Name = "Form1";
         this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
         this.Text = "Viking Update";
         this.ResumeLayout(false);
         this.PerformLayout();

		}
		internal virtual Button cmdAvviaAggiornamento
		{
			get
			{
				return _cmdAvviaAggiornamento;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler eventHandler = this.cmdAvviaAggiornamento_Click;
				Button cmdAvviaAggiornamentoVar = _cmdAvviaAggiornamento;
				if (cmdAvviaAggiornamentoVar != null)
				{
					cmdAvviaAggiornamentoVar.Click -= eventHandler;
				}
				_cmdAvviaAggiornamento = value;
				cmdAvviaAggiornamentoVar = _cmdAvviaAggiornamento;
				if (cmdAvviaAggiornamentoVar != null)
				{
					cmdAvviaAggiornamentoVar.Click += eventHandler;
				}
			}
		}
		internal virtual ProgressBar pb
		{
			get
			{
				return _pb;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_pb = value;
			}
		}
		internal virtual ProgressBar pbLib
		{
			get
			{
				return _pbLib;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_pbLib = value;
			}
		}
		internal virtual TextBox Echo
		{
			get
			{
				return _Echo;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Echo = value;
			}
		}
		internal virtual Label labTesto
		{
			get
			{
				return _labTesto;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_labTesto = value;
			}
		}
		internal virtual Button cmdCancel
		{
			get
			{
				return _cmdCancel;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler eventHandler = cmdCancel_Click;
				Button cmdCancelVar = _cmdCancel;
				if (cmdCancelVar != null)
				{
					cmdCancelVar.Click -= eventHandler;
				}
				_cmdCancel = value;
				cmdCancelVar = _cmdCancel;
				if (cmdCancelVar != null)
				{
					cmdCancelVar.Click += eventHandler;
				}
			}
		}

         [AccessedThroughProperty("cmdAvviaAggiornamento")]
        private Button _cmdAvviaAggiornamento;
         [AccessedThroughProperty("pb")]
         private ProgressBar _pb;
         [AccessedThroughProperty("pbLib")]
         private ProgressBar _pbLib;
         [AccessedThroughProperty("Echo")]
         private TextBox _Echo;
         [AccessedThroughProperty("labTesto")]
         private Label _labTesto;
         [AccessedThroughProperty("cmdCancel")]
        private Button _cmdCancel;
    }

   
}
