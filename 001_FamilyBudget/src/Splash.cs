/*
 * Shows a borderless, topmost startup screen that fades in and out using two 20 ms timers. Showing
 * sets opacity to 0 and starts the fade-in, which adds 0.05 per tick, so full opacity comes after
 * about 20 ticks. At full opacity it switches the progress bar to marquee and sets ReadyEvent. A
 * close request at full opacity is cancelled and starts the fade-out; that timer then calls Close
 * at opacity 0, so the second request passes. Status text comes from the base class through
 * DoUpdateStatus.
 */
using System;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;
using Cobra.Context;

namespace FamilyBudget
{
	/// <summary>
	/// Splash screen
	/// </summary>
	public class Splash : SplashBase
	{
		///<summary>A név és verzió kiiratásáért felelő forma</summary>
		private System.Windows.Forms.Label VersionLabel;

		///<summary>A progamnév kiiratáshoz</summary>
		private System.Windows.Forms.Label ProgramNameLabel;
		/// <summary>
		/// Owns both fade timers, which are created with it.
		/// </summary>
		private System.ComponentModel.IContainer components = null; // Required designer variable.

		///<summary>A statuszinformációért felelős forma</summary>
		private System.Windows.Forms.Label StatusLabel;

		///<summary>A verzió felirata</summary>
		private System.Windows.Forms.Label verzioLabel;
		private System.Windows.Forms.Label PoweredByLabel;
		/// <summary>
		/// Tolerance for comparing opacity, which drifts from exact values through repeated 0.05
		/// steps.
		/// </summary>
		private const double OpacityDiff = 0.005;
		private System.Windows.Forms.Timer FadeInTimer;
		private System.Windows.Forms.Timer FadeOutTimer;
		private System.Windows.Forms.ProgressBar MarqueeBar;

		/// <summary>
		/// Constructor
		/// </summary>
		public Splash()
		{
			InitializeComponent();

			// Replaces the designer placeholder with the entry assembly's version number.
			VersionLabel.Text = Assembly.GetEntryAssembly().GetName().Version.ToString();
			StatusLabel.Text = string.Empty;
		}

		private void CobraSplash_Shown(object sender, EventArgs e)
		{
			//set the opacity
			Opacity = 0;
			//start the fade in timer
			FadeInTimer.Enabled = true;
		}

		private void FadeInTimer_Tick(object sender, EventArgs e)
		{
			// From 0, adding 0.05 per tick reaches 1 within the 0.005 tolerance after about 20
			// ticks, roughly 400 ms.
			if (Math.Abs(1 - Opacity) > OpacityDiff)
			{
				Opacity = Opacity + 0.05;
			}
			else
			{
				Opacity = 1;
				FadeInTimer.Enabled = false;
				//Marquee the progress bar since we do not know any progress that has been made
				MarqueeBar.Style = ProgressBarStyle.Marquee;
				ReadyEvent.Set();
			}
		}

		private void FadeOutTimer_Tick(object sender, EventArgs e)
		{
			// Fading stops near 0.05 rather than 0, because one more step could go slightly below
			// zero through rounding.
			if (Math.Abs(Opacity - 0.05) > OpacityDiff)
			{
				Opacity = Opacity - 0.05;
			}
			else
			{
				FadeOutTimer.Enabled = false;
				Opacity = 0;
				Close();
			}
		}

		/// <summary>
		/// Only a close at full opacity is deferred; a close during fade-in or fade-out, or the
		/// final Close at opacity 0, goes through at once.
		/// </summary>
		private void CobraSplash_FormClosing(object sender, FormClosingEventArgs e)
		{
			if (Math.Abs(Opacity - 1.0) < OpacityDiff)
			{
				e.Cancel = true;
				MarqueeBar.Style = ProgressBarStyle.Blocks;
				FadeOutTimer.Enabled = true;
			}
		}

		/// <summary>
		/// Called by the base class when StatusInfo changes; it copies the text to the label.
		/// </summary>
		protected override void DoUpdateStatus()
		{
			StatusLabel.Text = StatusInfo;
		}

		/// <summary>
		/// Wired in InitializeComponent but does nothing.
		/// </summary>
		private void Splash_Load(object sender, EventArgs e)
		{

		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing)
			{
				if (components != null)
				{
					components.Dispose();
				}
			}

			base.Dispose(disposing);
		}

		#region Windows Form Designer generated code

		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			this.FadeInTimer = new System.Windows.Forms.Timer(this.components);
			this.FadeOutTimer = new System.Windows.Forms.Timer(this.components);
			this.MarqueeBar = new System.Windows.Forms.ProgressBar();
			this.PoweredByLabel = new System.Windows.Forms.Label();
			this.verzioLabel = new System.Windows.Forms.Label();
			this.StatusLabel = new System.Windows.Forms.Label();
			this.VersionLabel = new System.Windows.Forms.Label();
			this.ProgramNameLabel = new System.Windows.Forms.Label();
			this.SuspendLayout();
			// 
			// FadeInTimer
			// 
			this.FadeInTimer.Interval = 20;
			this.FadeInTimer.Tick += new System.EventHandler(this.FadeInTimer_Tick);
			// 
			// FadeOutTimer
			// 
			this.FadeOutTimer.Interval = 20;
			this.FadeOutTimer.Tick += new System.EventHandler(this.FadeOutTimer_Tick);
			// 
			// MarqueeBar
			// 
			this.MarqueeBar.Location = new System.Drawing.Point(201, 241);
			this.MarqueeBar.Name = "MarqueeBar";
			this.MarqueeBar.Size = new System.Drawing.Size(245, 16);
			this.MarqueeBar.TabIndex = 2;
			// 
			// PoweredByLabel
			// 
			this.PoweredByLabel.BackColor = System.Drawing.Color.Transparent;
			this.PoweredByLabel.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
			this.PoweredByLabel.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(249)))), ((int)(((byte)(247)))), ((int)(((byte)(242)))));
			this.PoweredByLabel.Location = new System.Drawing.Point(7, 139);
			this.PoweredByLabel.Name = "PoweredByLabel";
			this.PoweredByLabel.Size = new System.Drawing.Size(293, 13);
			this.PoweredByLabel.TabIndex = 4;
			this.PoweredByLabel.Text = "Copyright (c) 2016 Sample Soft * Dr. Minta Péter";
			this.PoweredByLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// verzioLabel
			// 
			this.verzioLabel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
			this.verzioLabel.AutoSize = true;
			this.verzioLabel.BackColor = System.Drawing.Color.Transparent;
			this.verzioLabel.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
			this.verzioLabel.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(249)))), ((int)(((byte)(247)))), ((int)(((byte)(242)))));
			this.verzioLabel.Location = new System.Drawing.Point(203, 206);
			this.verzioLabel.Name = "verzioLabel";
			this.verzioLabel.Size = new System.Drawing.Size(80, 13);
			this.verzioLabel.TabIndex = 8;
			this.verzioLabel.Text = "Program verzió:";
			this.verzioLabel.TextAlign = System.Drawing.ContentAlignment.TopRight;
			// 
			// StatusLabel
			// 
			this.StatusLabel.AutoSize = true;
			this.StatusLabel.BackColor = System.Drawing.Color.Transparent;
			this.StatusLabel.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
			this.StatusLabel.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(249)))), ((int)(((byte)(247)))), ((int)(((byte)(242)))));
			this.StatusLabel.Location = new System.Drawing.Point(201, 223);
			this.StatusLabel.Name = "StatusLabel";
			this.StatusLabel.Size = new System.Drawing.Size(40, 13);
			this.StatusLabel.TabIndex = 7;
			this.StatusLabel.Text = "Status:";
			// 
			// VersionLabel
			// 
			this.VersionLabel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
			this.VersionLabel.AutoSize = true;
			this.VersionLabel.BackColor = System.Drawing.Color.Transparent;
			this.VersionLabel.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
			this.VersionLabel.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(249)))), ((int)(((byte)(247)))), ((int)(((byte)(242)))));
			this.VersionLabel.Location = new System.Drawing.Point(291, 206);
			this.VersionLabel.Name = "VersionLabel";
			this.VersionLabel.Size = new System.Drawing.Size(45, 13);
			this.VersionLabel.TabIndex = 6;
			this.VersionLabel.Text = "Version:";
			this.VersionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight;
			// 
			// ProgramNameLabel
			// 
			this.ProgramNameLabel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
			this.ProgramNameLabel.AutoSize = true;
			this.ProgramNameLabel.BackColor = System.Drawing.Color.Transparent;
			this.ProgramNameLabel.Font = new System.Drawing.Font("Microsoft Sans Serif", 18F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
			this.ProgramNameLabel.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(249)))), ((int)(((byte)(247)))), ((int)(((byte)(242)))));
			this.ProgramNameLabel.Location = new System.Drawing.Point(3, 109);
			this.ProgramNameLabel.Name = "ProgramNameLabel";
			this.ProgramNameLabel.Size = new System.Drawing.Size(442, 29);
			this.ProgramNameLabel.TabIndex = 9;
			this.ProgramNameLabel.Text = "Családi könyvelés menedzselő program";
			this.ProgramNameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight;
			// 
			// Splash
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.BackColor = System.Drawing.Color.LavenderBlush;
			this.BackgroundImage = global::FamilyBudget.Properties.Resources.splash;
			this.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
			this.ClientSize = new System.Drawing.Size(484, 284);
			this.Controls.Add(this.ProgramNameLabel);
			this.Controls.Add(this.verzioLabel);
			this.Controls.Add(this.StatusLabel);
			this.Controls.Add(this.VersionLabel);
			this.Controls.Add(this.PoweredByLabel);
			this.Controls.Add(this.MarqueeBar);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
			this.Name = "Splash";
			this.Opacity = 0D;
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Form1";
			this.TopMost = true;
			this.TransparencyKey = System.Drawing.Color.LavenderBlush;
			this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.CobraSplash_FormClosing);
			this.Load += new System.EventHandler(this.Splash_Load);
			this.Shown += new System.EventHandler(this.CobraSplash_Shown);
			this.ResumeLayout(false);
			this.PerformLayout();
		}
		#endregion Windows Form Designer generated code
	}
}
