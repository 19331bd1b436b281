/*
 * Shown at first start, this dialog tells the user where the budget XML files are kept, and which
 * features need a licence after the 30-day trial. The folder comes from
 * DataManager.CurrentDataPath.
 */
using Cobra.Base;

namespace FamilyBudget
{
	/// <summary>
	/// Első indításkor: hol tárolódnak az adatok, és meddig tart a próbaidő.
	/// </summary>
	public class FirstStartMemo : DialogBase
	{
		private System.Windows.Forms.Label memoLabel;

		/// <summary>
		/// Konstruktor
		/// </summary>
		public FirstStartMemo()
		{
			InitializeComponent();

			// The path is read once in the constructor, so a later change of CurrentDataPath does
			// not update the text.
			memoLabel.Text = "Üdvözöljük a Családi költségvetés programban!\n\n"
				+ "A költségvetés adatai (XML fájlok) ebben a könyvtárban tárolódnak:\n"
				+ DataManager.CurrentDataPath + "\n\n"
				+ "A program az első indítástól számított 30 napig minden funkciójával kipróbálható. "
				+ "Ezután licenc nélkül a kölcsönügyletek, az ismétlődő tételek és a kiadási diagram nem érhetők el.";
		}

		#region Windows Form Designer generated code

		/// <summary> Required method for Designer support - do not modify
		/// the contents of this method with the code editor.</summary>
		private void InitializeComponent()
		{
			this.memoLabel = new System.Windows.Forms.Label();
			this.FunctionPanel.SuspendLayout();
			this.DataPanel.SuspendLayout();
			this.ButtonsPanel.SuspendLayout();
			this.MainPanel.SuspendLayout();
			this.SuspendLayout();
			// 
			// FunctionPanel
			// 
			this.FunctionPanel.Location = new System.Drawing.Point(0, 160);
			this.FunctionPanel.Size = new System.Drawing.Size(420, 39);
			// 
			// DataPanel
			// 
			this.DataPanel.Controls.Add(this.memoLabel);
			this.DataPanel.Padding = new System.Windows.Forms.Padding(12);
			this.DataPanel.Size = new System.Drawing.Size(420, 160);
			// 
			// ButtonsPanel
			// 
			this.ButtonsPanel.Location = new System.Drawing.Point(233, 1);
			// 
			// FunctionSeparatorPanel
			// 
			this.FunctionSeparatorPanel.Size = new System.Drawing.Size(420, 1);
			// 
			// MainPanel
			// 
			this.MainPanel.Size = new System.Drawing.Size(420, 199);
			// 
			// memoLabel
			// 
			this.memoLabel.Dock = System.Windows.Forms.DockStyle.Fill;
			this.memoLabel.Location = new System.Drawing.Point(12, 12);
			this.memoLabel.Name = "memoLabel";
			this.memoLabel.Size = new System.Drawing.Size(396, 136);
			this.memoLabel.TabIndex = 0;
			// 
			// FirstStartMemo
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(420, 254);
			this.MaximizeBox = false;
			this.MinimumSize = new System.Drawing.Size(263, 132);
			this.Name = "FirstStartMemo";
			this.Text = "Első indítás";
			this.FunctionPanel.ResumeLayout(false);
			this.DataPanel.ResumeLayout(false);
			this.ButtonsPanel.ResumeLayout(false);
			this.MainPanel.ResumeLayout(false);
			this.ResumeLayout(false);

		}

		#endregion
	}
}
