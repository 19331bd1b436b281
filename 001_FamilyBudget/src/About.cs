/*
 * Shows the program name fixed in the designer, the running assembly's version, and either the
 * licence holder or a trial notice, all set once while the dialog is built.
 */
using System.Reflection;
using LorlaLiaLicence.Licence;
using Cobra.Base;

namespace FamilyBudget
{
	/// <summary>
	/// Névjegy: programnév, verzió és a licenc állapota.
	/// </summary>
	public class About : DialogBase
	{
		///<summary>
		///Licenc adatok
		///</summary>
		private LicenceInformation li = new LicenceInformation();
		private System.Windows.Forms.Label programNameLabel;
		private System.Windows.Forms.Label versionLabel;
		private System.Windows.Forms.Label licenceLabel;

		/// <summary>
		/// Konstruktor
		/// </summary>
		public About()
		{
			// Runs first, since it creates the labels written below.
			InitializeComponent();

			versionLabel.Text = "Verzió: " + Assembly.GetExecutingAssembly().GetName().Version.ToString();
			// LicenceTo is read only when Loaded returns true.
			if (li.Loaded()) licenceLabel.Text = "Licenctulajdonos: " + li.LicenceTo;
			else licenceLabel.Text = "Nincs betöltött licenc: próbaverzió";
		}

		#region Windows Form Designer generated code

		/// <summary> Required method for Designer support - do not modify
		/// the contents of this method with the code editor.</summary>
		private void InitializeComponent()
		{
			this.programNameLabel = new System.Windows.Forms.Label();
			this.versionLabel = new System.Windows.Forms.Label();
			this.licenceLabel = new System.Windows.Forms.Label();
			this.FunctionPanel.SuspendLayout();
			this.DataPanel.SuspendLayout();
			this.ButtonsPanel.SuspendLayout();
			this.MainPanel.SuspendLayout();
			this.SuspendLayout();
			// 
			// FunctionPanel
			// 
			this.FunctionPanel.Location = new System.Drawing.Point(0, 100);
			this.FunctionPanel.Size = new System.Drawing.Size(340, 39);
			// 
			// DataPanel
			// 
			this.DataPanel.Controls.Add(this.licenceLabel);
			this.DataPanel.Controls.Add(this.versionLabel);
			this.DataPanel.Controls.Add(this.programNameLabel);
			this.DataPanel.Size = new System.Drawing.Size(340, 100);
			// 
			// ButtonsPanel
			// 
			this.ButtonsPanel.Location = new System.Drawing.Point(153, 1);
			// 
			// FunctionSeparatorPanel
			// 
			this.FunctionSeparatorPanel.Size = new System.Drawing.Size(340, 1);
			// 
			// MainPanel
			// 
			this.MainPanel.Size = new System.Drawing.Size(340, 139);
			// 
			// programNameLabel
			// 
			this.programNameLabel.AutoSize = true;
			this.programNameLabel.Font = new System.Drawing.Font("Tahoma", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
			this.programNameLabel.Location = new System.Drawing.Point(12, 14);
			this.programNameLabel.Name = "programNameLabel";
			this.programNameLabel.Size = new System.Drawing.Size(200, 19);
			this.programNameLabel.TabIndex = 0;
			this.programNameLabel.Text = "Családi költségvetés";
			// 
			// versionLabel
			// 
			this.versionLabel.AutoSize = true;
			this.versionLabel.Location = new System.Drawing.Point(14, 46);
			this.versionLabel.Name = "versionLabel";
			this.versionLabel.Size = new System.Drawing.Size(45, 13);
			this.versionLabel.TabIndex = 1;
			// 
			// licenceLabel
			// 
			this.licenceLabel.AutoSize = true;
			this.licenceLabel.Location = new System.Drawing.Point(14, 68);
			this.licenceLabel.Name = "licenceLabel";
			this.licenceLabel.Size = new System.Drawing.Size(45, 13);
			this.licenceLabel.TabIndex = 2;
			// 
			// About
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(340, 194);
			this.MaximizeBox = false;
			this.MinimumSize = new System.Drawing.Size(263, 132);
			this.Name = "About";
			this.Text = "Névjegy";
			this.FunctionPanel.ResumeLayout(false);
			this.DataPanel.ResumeLayout(false);
			this.DataPanel.PerformLayout();
			this.ButtonsPanel.ResumeLayout(false);
			this.MainPanel.ResumeLayout(false);
			this.ResumeLayout(false);

		}

		#endregion
	}
}
