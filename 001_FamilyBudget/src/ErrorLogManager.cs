/*
 * Appends a timestamped message to the file named by CApplicationContext.LogFileName by reading
 * the whole file, adding the entry in memory and rewriting it; any exception raised on the way is
 * caught and dropped.
 */
using System;
using System.IO;

using Cobra.Context;

namespace FamilyBudget {
    public static class ErrorLogManager {
        public static void WriteErrorLog(string pMessage) {
            string vLogText = string.Empty;

            try {

                //ellenőrzi, hogy létezik a naplófájl
                if (File.Exists(CApplicationContext.LogFileName)) {
                    // The old contents are kept here so the write further down can put them back
                    // with the new entry added.
                    vLogText = File.ReadAllText(CApplicationContext.LogFileName);
                } else {
                    File.Create(CApplicationContext.LogFileName).Dispose();
                    File.WriteAllText(CApplicationContext.LogFileName, "Hibanapló indítása: " + DateTime.Today.ToShortDateString());
                }

                // A blank line goes between entries only when earlier text was read.
                if (vLogText.Length > 1) vLogText += Environment.NewLine + Environment.NewLine;
                // Each entry has the form "[long date long time]: message" and ends with a
                // newline.
                vLogText += "["+DateTime.Now.ToLongDateString()+" "+DateTime.Now.ToLongTimeString()+"]: " + pMessage + Environment.NewLine;


                File.WriteAllText(CApplicationContext.LogFileName,vLogText);

            } catch (Exception) {
                
            }
        }
    }
}
