/*
 * Writes log text to three places at once: an in-memory buffer, the console and, when a path is
 * set, a file that is created and marked hidden when LogFilePath is assigned.
 */
using System;
using System.IO;
using System.Linq;
using System.Text;

namespace TallaNex
{
  public class Logger
	{
		public Logger(string FilePath, bool Clear)
    {
      // An existing file is deleted before the path is assigned, so the setter then creates it
      // empty.
      if (Clear && !String.IsNullOrEmpty(FilePath) && File.Exists(FilePath))
      {
        File.Delete(FilePath);
      }
      LogFilePath = FilePath;

    }
    StringBuilder LogBuilder = new StringBuilder();
    public string Log
    {
      get
      {
        return LogBuilder.ToString();
      }
    }

    private string _LogFilePath;
    public void WriteLine( string text = "")
    {
      // The buffer gets the text before the timestamp is added; the console and the file get the
      // stamped line.
      LogBuilder.AppendLine(text);
      if(!String.IsNullOrEmpty(text))
        text = String.Format("{0:yyyy-MMM-dd HH:mm:ss}|{1}", DateTime.Now, text);
      Console.WriteLine(text);
      if (!String.IsNullOrEmpty(LogFilePath))
      {
        // Any failure while appending to the file is swallowed here, so a failed file write does
        // not reach the caller.
        try
        {
          using (StreamWriter wr = File.AppendText(LogFilePath))
          {
            wr.WriteLine(text);
          }
        }
        catch { }
      }
    }

    /// <summary>
    /// Adds no timestamp and no line break, and errors from the file write are not caught here.
    /// </summary>
    public void Write(string text)
    {
      LogBuilder.Append(text);
      Console.Write(text);
      if (!String.IsNullOrEmpty(LogFilePath))
      {
        using (StreamWriter wr = File.AppendText(LogFilePath))
        {
          wr.Write(text);
          wr.Close();
        }
      }
    }

    public void Clear()
    {
      LogBuilder.Clear();
    }

    public string LogFilePath
    {
      get
      {
        return _LogFilePath;
      }
      set
      {
        // Assigning the current path again does nothing, so the file is not touched again.
        if (!object.Equals(value, _LogFilePath))
        {
          _LogFilePath = value;
          if (!String.IsNullOrEmpty(_LogFilePath))
          {
            //Create file if not exists
            try
            {
              var folder = Path.GetDirectoryName(value);
              if (!String.IsNullOrEmpty(folder))
                System.IO.Directory.CreateDirectory(folder);
              // File.OpenWrite creates a missing file without truncating an existing one, and the
              // file is then marked hidden.
              using (var file = File.OpenWrite(_LogFilePath))
                file.Close();
              File.SetAttributes(_LogFilePath, File.GetAttributes(_LogFilePath) | System.IO.FileAttributes.Hidden);
            }
            catch (Exception e)
            {
              // Any failure becomes an ArgumentException, and by then _LogFilePath already holds
              // the new value.
              throw new System.ArgumentException("Invalid log file path '" + value + "': " + e.Message);
            }
          }
        }
      }
    }
  }
}
