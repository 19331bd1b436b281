using System;
using System.Diagnostics;
using System.IO;
using System.Windows.Forms;

namespace FamilyBudget
{
	/// <summary>
	/// Opens help files from the executable's folder with the program Windows associates with their
	/// type.
	/// </summary>
	public class ShowPdf
	{
		/// <summary>Mindig az eltáblában megtalálható pdf fájlt nyílja meg a Windows által típusalapján rendelt programmal</summary>
		public void Show()
		{
			// Könyvtár elérési út
			string currentPath = Path.GetDirectoryName(Application.ExecutablePath);

			// A könyvtárbeli pdf fájlok nevének kiolvasása 
			string[] files = Directory.GetFiles(currentPath, "*.pdf");

			// Ha van fájl, azt megnyitja
			if (files.Length > 0)
			{
				// Only the first match is opened. Directory.GetFiles gives no fixed order, so with
				// several PDFs the choice is not guaranteed.
				Process.Start(files[0]);
			}
			else
			{
				throw new Exception("Hiányző PDF leírás");
			}
		}

		/// <summary>A programkönyvtárban lévő, megadott nevű fájlt nyitja meg a Windows által típusalapján rendelt programmal</summary>
		public void Show(string pFilename)
		{
			// Könyvtár elérési út
			string currentPath = Path.GetDirectoryName(Application.ExecutablePath);

			string filename = Path.GetDirectoryName(Application.ExecutablePath) + "\\" + pFilename;

			// Ha van fájl, azt megnyitja
			if (pFilename.Length > 0)
			{
				// Only an empty name is rejected. A name with no matching file is left for
				// Process.Start to fail on.
				Process.Start(filename);
			}
			else
			{
				throw new Exception("Hiányző PDF leírás");
			}
		}
	}
}
