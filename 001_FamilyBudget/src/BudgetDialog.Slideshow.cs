/*
 * Cycles the dialog's photo panel through stored photo paths, one photo per timer tick. Each tick
 * reloads the path list and shows either the placeholder label or the panel. When photos exist, it
 * hands the current path to ShowSlide, which swaps in a resized copy. The row field keeps the
 * position between ticks.
 */
using System;
using System.Drawing;
using System.Media;
using System.Windows.Forms;
using Cobra.Base;
using Cobra.Util;
using Cobra.Profile;
using Cobra.Context;
using FamilyBudget.Manager;
using FamilyBudget.DataSet;
using LorlaliaChart;
using Cobra.Command.Member;
using FamilyBudget.Command;
using Cobra.Command;
using Cobra.Core;
using LorlaliaChart.Manager;
using Cobra.Common;
using Cobra.Conto.Login;
using System.Collections.Concurrent;

namespace FamilyBudget
{
    public partial class BudgetDialog : BaseForm
    {
        /// <summary>
        /// Index of the next photo to show; it persists across ticks and only advances when a slide
        /// is shown.
        /// </summary>
        private int row;

        private void slideTimer_Tick(object sender, EventArgs e)
        {
            // Reloading on every tick picks up paths that were added or removed since the previous
            // slide.
            photosPathDataSet = DataManager.LoadPhotoPath(photosPathDataSet);
            if (photosPathDataSet.PhotoPath.Rows.Count == 0)
            {
                photoLabel.Visible = true;
                photoPanel.Visible = false;
            }
            else if (photosPathDataSet.PhotoPath.Rows.Count > 0)
            {
                photoLabel.Visible = false;
                photoPanel.Visible = true;
                // Resets past-the-end positions, including when the list shrank; for example, with
                // 3 rows, row 3 becomes 0.
                if (row >= photosPathDataSet.PhotoPath.Rows.Count)
                {
                    row = 0;
                }
                ShowSlide(photosPathDataSet.PhotoPath.Rows[row][photosPathDataSet.PhotoPath.PathColumn].ToString(), new Size(photoPanel.Width, photoPanel.Height));
                photoPanel.BackgroundImageLayout = ImageLayout.Center;
                row++;
            }
        }

        /// <summary>
        /// Shows the photo file as the panel's background, stretched to pSize without keeping the
        /// aspect ratio (an 800x600 photo in a 400x400 panel becomes 400x400). The file is closed
        /// and the previous background released.
        /// </summary>
        private void ShowSlide(string pPath, Size pSize)
        {
            Image previous = photoPanel.BackgroundImage;
            using (Image photo = Image.FromFile(pPath))
            {
                photoPanel.BackgroundImage = new Bitmap(photo, pSize);
            }
            // The old image is disposed only after the new one is assigned, so the panel never
            // holds a disposed image.
            if (previous != null)
            {
                previous.Dispose();
            }
        }
    }
}
