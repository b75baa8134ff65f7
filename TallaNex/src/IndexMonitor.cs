/*
 * Tracks one model indexing run: a text log with UTC timestamps, start and end times, counters,
 * and one stopwatch per OperationType. LogToDatabase then writes all of it as a single row through
 * a SQL command taken from resources. StartOperation starts the monitor on first use and stops
 * every stopwatch before starting its own, so time is charged to one operation at a time and
 * builds up across repeated starts. EndMonitor stops all watches and fixes the end time, so it
 * should come before LogToDatabase for the dates and durations to be final.
 * NavisworksProgressWrapper exposes the cancel flag of a Navisworks Progress through
 * IReportProgress.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace TallaNex
{
  class NavisworksProgressWrapper : IReportProgress
  {
    private Autodesk.Navisworks.Api.Progress _Progress = null;

    public NavisworksProgressWrapper( Autodesk.Navisworks.Api.Progress p)
    {
      _Progress = p;
    }

    public bool IsCanceled
    {
      get
      {
        return _Progress.IsCanceled;
      }
    }
  }
  
  public class IndexMonitor
	{
    StringBuilder LogBuilder = new StringBuilder();
    public IndexStatus Status { get; set; } = IndexStatus.Pending;
    public long FileSize { get; set; } = 0;
    public int ComponentsCount { get; set; } = 0;
    public int AttributesCount { get; set; } = 0;
    public long ModelId { get; set; } = -1;
    public bool IsRecall { get; set; } = false;

    private bool _IsRunning = false;
    private DateTime _StartDateUTC;
    private DateTime _EndDateUTC;
    private Dictionary<OperationType, System.Diagnostics.Stopwatch> _Watches = new Dictionary<OperationType, System.Diagnostics.Stopwatch>();
    
		public IndexMonitor(int projectId, int repositoryId, string FileName)
    {
      this.FileName = FileName;
      this.ProjectId = projectId;
      this.RepositoryId = repositoryId;
    }

    public string FileName { get;   }
    public int ProjectId { get;  }
    public int RepositoryId { get;  }
    public string Log {  get
      {
        return LogBuilder.ToString();
      }
    }

    /// <summary>
    /// Empty text appends a blank line with no timestamp; any other text is prefixed with the UTC
    /// time in yyyy-MMM-dd HH:mm:ss form and a bar.
    /// </summary>
    public void WriteLogLine( string text = "")
    {
      if(!String.IsNullOrEmpty(text))
        text = String.Format("{0:yyyy-MMM-dd HH:mm:ss}|{1}", DateTime.UtcNow, text);
      LogBuilder.AppendLine(text);
    }

    public DateTime StartDateUTC { get => _StartDateUTC; }
    public DateTime EndDateUTC { get => _EndDateUTC; }
    /// <summary>
    /// Built from the process account's domain and user name at each read.
    /// </summary>
    public string RunBy { get => Environment.UserDomainName + "\\" + Environment.UserName; }

    public void StartMonitor()
    {
      _IsRunning = true;
      _StartDateUTC = DateTime.UtcNow;
      WriteLogLine("STARTED: " + this.FileName);
      // Only Pending moves to Started, so a status set before the run starts is kept.
      if (Status == IndexStatus.Pending)
        Status = IndexStatus.Started;
    }

    public void EndMonitor()
    {
      StopAllOperations();
      _EndDateUTC = DateTime.UtcNow;
      WriteLogLine("ENDED");
      _IsRunning = false;
    }

    /// <summary>
    /// Until EndMonitor sets the end date it is default(DateTime), so before that the result is
    /// negative.
    /// </summary>
    public TimeSpan IndexDuration => EndDateUTC - StartDateUTC;

    public void StartOperation( OperationType type, string Message)
    {
      if (!_IsRunning)
        StartMonitor();
      // Stopwatch.Start resumes without resetting, so Duration reports the total of all periods
      // timed for a type.
      if (!_Watches.ContainsKey(type))
        _Watches.Add(type, new System.Diagnostics.Stopwatch());
      // Every watch is stopped first, including this one, so exactly one operation is timing
      // afterwards.
      StopAllOperations();
      _Watches[type].Start();
      WriteLogLine(Message);
    }

    /// <summary>
    /// A type that was never started is ignored.
    /// </summary>
    public void StopOperation(OperationType type)
    {
      if (_Watches.ContainsKey(type))
        _Watches[type].Stop();
    }

    private void StopAllOperations()
    {
      _Watches.Values.ToList().ForEach(w => w.Stop());
    }

    /// <summary>
    /// A type that was never started reports zero.
    /// </summary>
    public TimeSpan Duration(OperationType type)
    {
      if (_Watches.ContainsKey(type))
        return _Watches[type].Elapsed;
      else
        return TimeSpan.Zero;
    }

    public void LogToDatabase(string ConnectionString, string Schema)
    {
      using (Microsoft.Data.SqlClient.SqlConnection connection = new Microsoft.Data.SqlClient.SqlConnection(ConnectionString))
      {
        using (Microsoft.Data.SqlClient.SqlCommand command = new Microsoft.Data.SqlClient.SqlCommand(
          String.Format(Properties.Resources.ModelIndexLog_Add, Schema), connection))
        {
          command.Parameters.AddWithValue("@ProjectId", this.ProjectId);
          command.Parameters.AddWithValue("@RepositoryId", this.RepositoryId);
          command.Parameters.AddWithValue("@FileName", this.FileName);
          command.Parameters.AddWithValue("@FileSize", this.FileSize);
          command.Parameters.AddWithValue("@StartDateUTC", this.StartDateUTC);
          command.Parameters.AddWithValue("@EndDateUTC", this.EndDateUTC);
          command.Parameters.AddWithValue("@Status", this.Status.ToString());
          command.Parameters.AddWithValue("@ComponentsCount", this.ComponentsCount);
          command.Parameters.AddWithValue("@AttributesCount", this.AttributesCount);
          command.Parameters.AddWithValue("@ProcessingSeconds", this.Duration(OperationType.Processing).TotalSeconds);
          command.Parameters.AddWithValue("@DiskSeconds", this.Duration(OperationType.DiskIO).TotalSeconds);
          command.Parameters.AddWithValue("@ModelSeconds", this.Duration(OperationType.Model).TotalSeconds);
          command.Parameters.AddWithValue("@DatabaseSeconds", this.Duration(OperationType.DatabaseIO).TotalSeconds);
          command.Parameters.AddWithValue("@Message", LogBuilder.ToString());
          // ModelId stays -1 until it is set; zero or below is stored as database NULL.
          if (ModelId > 0)
            command.Parameters.AddWithValue("@ModelId", ModelId);
          else
            command.Parameters.AddWithValue("@ModelId", DBNull.Value);
          command.Parameters.AddWithValue("@IsRecall", IsRecall);
          command.Parameters.AddWithValue("@IndexerVersion", TallaNex.Program.AppVersion().ToString());
          connection.Open();
          command.ExecuteNonQuery();

        }
      }
    }
  }
}
