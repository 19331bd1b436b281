/*
 * Copies files into and out of a System.IO.Packaging zip package. AddFileToZip opens or creates
 * the package, stores one file as a part named after that file's name, and streams its bytes in
 * through CopyTo. ExtractFilesFromZip writes every part of an existing package to a file under a
 * fixed folder, using CopyFrom. Both copy helpers buffer data the same way.
 */
namespace FamilyBudget
{
    using System;
    using System.Collections.Generic;
    using System.IO;
    using System.IO.Compression;
    using System.IO.Packaging;

    public class CreateZipBackup
    {
        private const long bSize = 4096;

        public static void AddFileToZip(string zipFilename, string fileToAdd)
        {
            using (Package package = Package.Open(zipFilename, FileMode.OpenOrCreate))
            {
                // Only the file name is kept, so two sources with the same name in different
                // folders map to the same part.
                string destFilename = ".\\" + Path.GetFileName(fileToAdd);
                Uri uri = PackUriHelper.CreatePartUri(new Uri(destFilename, UriKind.Relative));
                // CreatePart throws if the part already exists, so any earlier copy is removed
                // first; adding a file again replaces it.
                if (package.PartExists(uri))
                {
                    package.DeletePart(uri);
                }
                PackagePart part = package.CreatePart(uri, "", CompressionOption.Normal);
                using (FileStream fileStream = new FileStream(fileToAdd, FileMode.Open, FileAccess.Read))
                {
                    using (Stream dest = part.GetStream())
                    {
                        CopyTo(fileStream, dest);
                    }
                }
            }
        }

        private static void CopyTo(FileStream inputStream, Stream outputStream)
        {
            // The buffer holds at most 4096 bytes. A 10000-byte file is read as 4096, 4096 and
            // then 1808 bytes. An empty file gets a zero-length buffer, so the first Read returns
            // 0 and the part is left empty.
            long bufferSize = (inputStream.Length < 4096L) ? inputStream.Length : 4096L;
            byte[] buffer = new byte[bufferSize];
            int count = 0;
            while ((count = inputStream.Read(buffer, 0, buffer.Length)) != 0)
            {
                outputStream.Write(buffer, 0, count);
            }
        }

        public static void ExtractFilesFromZip(string zipFilename, string fileToAdd)
        {
            string packagePath = zipFilename;
            string extractDirectory = @"c:\unzipped";
            using (Package package = Package.Open(packagePath, FileMode.Open, FileAccess.Read))
            {
                foreach (PackagePart part in package.GetParts())
                {
                    // The leading '/' is trimmed so that Path.Combine treats the part URI as
                    // relative and keeps the extract folder in front.
                    string path = Path.GetFullPath(Path.Combine(extractDirectory, part.Uri.OriginalString.TrimStart(new char[] { '/' })));
                    // The folder is everything before the last backslash of the full path.
                    string directoryName = path.Remove(path.LastIndexOf('\\'));
                    if (!Directory.Exists(directoryName))
                    {
                        Directory.CreateDirectory(directoryName);
                    }
                    using (Stream partStream = part.GetStream(FileMode.Open, FileAccess.Read))
                    {
                        // File.Create overwrites any file already at that path.
                        FileStream outputStream = File.Create(path);
                        CopyFrom(partStream, outputStream);
                        outputStream.Close();
                    }
                }
            }
        }

        private static void CopyFrom(Stream inputStream, FileStream outputStream)
        {
            long bufferSize = (inputStream.Length < 4096L) ? inputStream.Length : 4096L;
            byte[] buffer = new byte[bufferSize];
            int count = 0;
            while ((count = inputStream.Read(buffer, 0, buffer.Length)) != 0)
            {
                outputStream.Write(buffer, 0, count);
            }
        }
    }
}
