/*
 * Deletes a file on a background thread, retrying on failure. The constructor wires DeleteFile to
 * DoWork and FileDeleteCompleted to RunWorkerCompleted. After RunWorkerAsync, File.Delete is
 * tried, with a 200 ms sleep after each exception; the counter starts at 1, so work stops silently
 * after ten failures. On completion the worker unhooks both handlers and disposes itself.
 */
using System.ComponentModel;
using System.IO;
using System.Threading;

namespace FENRIZA.Shared.ImageManipulation
{
    public class DeleteFileAsync : BackgroundWorker
    {
        /// <summary>
        /// Background worker to delete a file.  This will attempt to delete the file until successful, or 10 tries have passed.
        /// </summary>
        public DeleteFileAsync(string filename)
        {
            FileToDelete = filename;
            DoWork += new DoWorkEventHandler(DeleteFile);
            RunWorkerCompleted += new RunWorkerCompletedEventHandler(FileDeleteCompleted);
        }

        public string FileToDelete { get; set; }

        public void DeleteFile(object sender, DoWorkEventArgs e)
        {
            int intTrys = 1;
            bool blnFileDeleted = false;
            do
            {
                try
                {
                    File.Delete(FileToDelete);
                    blnFileDeleted = true;
                }
                catch
                {
                    intTrys = intTrys + 1;
                    Thread.Sleep(200);
                }
            }
            while (!(intTrys > 10 || blnFileDeleted));
        }

        public void FileDeleteCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            DoWork -= new DoWorkEventHandler(DeleteFile);
            RunWorkerCompleted -= new RunWorkerCompletedEventHandler(FileDeleteCompleted);
            this.Dispose();
        }
    }
}
