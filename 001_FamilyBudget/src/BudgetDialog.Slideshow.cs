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
        private int row;

        private void slideTimer_Tick(object sender, EventArgs e)
        {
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
                // Paths are reloaded every tick, so the list may have shrunk since the last one;
                // an index past the end wraps back to the first photo.
                if (row >= photosPathDataSet.PhotoPath.Rows.Count)
                {
                    row = 0;
                }
                Image img;
                using (Image original = Image.FromFile(photosPathDataSet.PhotoPath.Rows[row][photosPathDataSet.PhotoPath.PathColumn].ToString()))
                {
                    Size size = new Size(photoPanel.Width, photoPanel.Height);
                    // Stretches to the panel's exact size without keeping the aspect ratio, so an
                    // 800x600 photo in a 400x400 panel becomes 400x400.
                    img = new Bitmap(original, size);
                }
                Image previous = photoPanel.BackgroundImage;
                photoPanel.BackgroundImage = img;
                if (previous != null)
                {
                    previous.Dispose();
                }
                photoPanel.BackgroundImageLayout = ImageLayout.Center;
                // Advances after showing, so the next tick shows the following photo.
                row++;
            }
        }
    }
}
