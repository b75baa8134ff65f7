/*
 * Tests the automation layer two ways. In process, it parses command lines, checks them against
 * the command registry through CheckCommand, chooses a viewer from a CommandViewers file, and runs
 * the output command on a RenderingViewer. Out of process, RunAutomation starts the built
 * automation executable under mono and reads its exit code and console output. Tests that open a
 * project work on a copy of the sample in a fresh folder under Temp.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Linq;
using Xunit;

namespace DalbeTra.Api.Automation.Tests
{
    public class AutomationTests
    {
        [Fact]
        public void ParsesCommandsWithTheirValueAndSwitches()
        {
            // "-add" has one dash and more than two characters, so it is a switch of -p. "-C"
            // starts the second command, which takes the four switches after it.
            var cmds = ParsedCommand.Parse(new[] { "-p", "/data/My Project.bsxp", "-add", "-C", "-name=Auto filter", "-target=City", "-With-Gradient=true" });

            Assert.Equal(new[] { "-p", "-C" }, cmds.Select(c => c.Name));
            Assert.Equal("/data/My Project.bsxp", cmds[0].Value);
            Assert.True(cmds[0].HasArg("-add"));
            Assert.False(cmds[1].HasValue);
            Assert.Equal("Auto filter", cmds[1].GetArgValue("-name"));
            // Only the switches -C does not declare are dynamic, by member name.
            Assert.Equal(new KeyValuePair<string, string>("WithGradient", "true"), Assert.Single(cmds[1].GetDynamicArgs()));
            // The value is quoted because it holds a space; -add has no value, so it is written
            // bare.
            Assert.Equal("-p \"/data/My Project.bsxp\" -add", cmds[0].ToString());
        }

        [Fact]
        public void RefusesMisplacedArgumentsAndCommandsThatBreakTheirRules()
        {
            // "-add" is a switch, but no command comes before it.
            Assert.Throws<AutomationException>(() => ParsedCommand.Parse(new[] { "-add" }));
            // "0" becomes the value of -a, so "1" is a second value.
            Assert.Throws<AutomationException>(() => ParsedCommand.Parse(new[] { "-a", "0", "1" }));
            // These messages come from the strict check in GetCommand; nothing runs.
            Assert.Contains("expects a value", Record.Exception(() => CheckCommand("-p")).Message);
            Assert.Contains("does not support value", Record.Exception(() => CheckCommand("-v", "1.0")).Message);
            Assert.Contains("does not support argument '-bogus'", Record.Exception(() => CheckCommand("-p", "a.bsxp", "-bogus")).Message);
            Assert.Contains("requires argument '-target'", Record.Exception(() => CheckCommand("-C", "-name=A")).Message);
            // No exception is expected here: -S takes a value and an undeclared switch.
            CheckCommand("-S", "Some.Source", "-Any-Member=1");
        }

        [Fact]
        public void EmailTakesItsBodyOnlyFromAnHtmlTemplate()
        {
            // GetTempFileName creates an empty file that is not an html template, so the refusal
            // message must mention html.
            var file = Path.GetTempFileName();
            var cmd = ParsedCommand.Parse(new[] { "-m", "-host=localhost", "-port=1", "-usr=a@example.com", "-pwd=x", "-subject=s", "-to=b@example.com", "-template=" + file }).Single();
            Assert.Contains("html", Assert.Throws<AutomationException>(() => SystemCommands.CommandEmail(cmd, null)).Message);
        }

        [Fact]
        public void PicksTheLatestVersionAndTheNamedVersionsLowestFeature()
        {
            // The description goes into the CommandViewers folder beside the ViewerInfo assembly.
            // It names this test's RenderingViewer as the type to load.
            var file = Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetDirectoryName(typeof(ViewerInfo).Assembly.Location), "CommandViewers")).FullName, "Versioned.xml");
            File.WriteAllText(file, $"<CommandViewer Name=\"Versioned\" CommandPath=\"{typeof(RenderingViewer).Assembly.Location}\" ViewerTypeName=\"{typeof(RenderingViewer).FullName}\">" +
                "<Version Name=\"9\" Feature=\"Manage\" FeatureLevel=\"2\"/><Version Name=\"10\" Feature=\"Manage\" FeatureLevel=\"2\"/><Version Name=\"10\" Feature=\"Simulate\" FeatureLevel=\"1\"/></CommandViewer>");
            try
            {
                // With only a name, version 10 with its level-2 feature Manage is expected. With
                // "Min 10", Simulate, the level-1 feature of version 10, is expected.
                Assert.Equal("Versioned Manage 10", ViewerInfo.GetExecutionViewer("Versioned").CompleteName);
                Assert.Equal("Versioned Simulate 10", ViewerInfo.GetExecutionViewer("Versioned Min 10").CompleteName);
            }
            finally { File.Delete(file); }
        }

        [Fact]
        public void OutputSavesTheRenderWithNoViewActiveInTheCurrentFolder()
        {
            // The current folder is process-wide, so it is set to get the relative
            // -path=render.png written into dir, then restored in finally.
            var dir = Directory.CreateDirectory(Path.Combine(Temp, Guid.NewGuid().ToString("N"))).FullName;
            var current = Environment.CurrentDirectory;
            Environment.CurrentDirectory = dir;
            try
            {
                using (var controller = new Gui.DalbeTraController(new RenderingViewer()))
                    CLI.ExecuteCommands(new[] { "-o", "-size=20,10", "-path=render.png" }, controller);
            }
            finally { Environment.CurrentDirectory = current; }
            // "-size=20,10" is read as width 20, height 10.
            using (var image = Image.FromFile(Path.Combine(dir, "render.png"))) Assert.Equal(new Size(20, 10), image.Size);
        }

        /// <summary>A viewer that renders a blank image; ExecuteCommands is its automation entry point.</summary>
        public class RenderingViewer : CLIViewer, IRenderViewer
        {
            /// <summary>
            /// The CommandViewers description names this type, so it gives the entry point a
            /// matching signature.
            /// </summary>
            public static void ExecuteCommands(string viewerName, string[] args) { }
            public bool CanRenderImage() => true;
            public Bitmap RenderImage(int width, int height, Color background) => new Bitmap(width, height);
        }

        /// <summary>
        /// Single throws unless the arguments parse into exactly one command.
        /// </summary>
        private static void CheckCommand(params string[] args) => SystemCommands.GetCommand(ParsedCommand.Parse(args).Single(), true);

        [Fact]
        public void DalbeTraViewerPrintsTheCommandHelp()
        {
            var run = RunAutomation("DalbeTra", "-h", "-x");
            // Item1 is the exit code; Item2 is standard output followed by standard error.
            Assert.Equal(0, run.Item1);
            Assert.Contains("COMMANDS:", run.Item2);
            Assert.Contains("-p (--project), Requires a value: Opens the Project from provided path", run.Item2);
        }

        [Fact]
        public void DalbeTraViewerPrintsTheVersion()
        {
            var run = RunAutomation("DalbeTra", "-v", "-x");
            Assert.Equal(0, run.Item1);
            Assert.Contains(AppInfo.FullName, run.Item2);
        }

        [Fact]
        public void DalbeTraViewerOpensTheProjectActivatesTheViewAndExits()
        {
            var project = CopySample();
            var run = RunAutomation("DalbeTra", "-p", project, "-a", "People", "-x");
            // The whole output is the failure message, so a failed run shows its log.
            Assert.True(run.Item1 == 0, run.Item2);
            Assert.Contains("Project 'Sample' opened", run.Item2);
            Assert.Contains("View 'People' activated", run.Item2);
        }

        [Fact]
        public void BadCommandNameIsRefusedBeforeTheViewerStarts()
        {
            var run = RunAutomation("DalbeTra", "-p", CopySample(), "--nope");
            // Main checks every command before it launches the viewer, so exit code 1 comes
            // without "Launching viewer".
            Assert.Equal(1, run.Item1);
            Assert.Contains("No command with name '--nope'", run.Item2);
            Assert.DoesNotContain("Launching viewer", run.Item2);
        }

        /// <summary>
        /// Walks up from the test output folder to the first folder that contains DalbeTraViewer.
        /// </summary>
        private static readonly string Root = FindRoot();
        /// <summary>
        /// A new Guid on each run keeps each run's copies and settings apart.
        /// </summary>
        private static readonly string Temp = Path.Combine(Path.GetTempPath(), "dalbetra-automation-tests-" + Guid.NewGuid().ToString("N"));

        private static string FindRoot()
        {
            var dir = new DirectoryInfo(Path.GetDirectoryName(typeof(AutomationTests).Assembly.Location));
            while (!Directory.Exists(Path.Combine(dir.FullName, "DalbeTraViewer"))) dir = dir.Parent;
            return dir.FullName;
        }

        private static string CopySample()
        {
            var dir = Directory.CreateDirectory(Path.Combine(Temp, Guid.NewGuid().ToString("N"))).FullName;
            foreach (var file in new[] { "Sample.bsxp", "People.csv" })
                File.Copy(Path.Combine(Root, "DalbeTra.Api", "samples", file), Path.Combine(dir, file));
            return Path.Combine(dir, "Sample.bsxp");
        }

        /// <summary>
        /// Runs the automation program of the viewer's output (same configuration as this test), its settings kept
        /// in a folder of the test; returns the exit code and the console output.
        /// </summary>
        private static Tuple<int, string> RunAutomation(params string[] args)
        {
            // For an output folder such as bin/Debug/net48, this yields "Debug".
            var configuration = new DirectoryInfo(Path.GetDirectoryName(typeof(AutomationTests).Assembly.Location)).Parent.Name;
            var exe = Path.Combine(Root, "DalbeTraViewer", "src", "bin", configuration, "net48", "DalbeTra.Api.Automation.exe");
            var psi = new ProcessStartInfo("mono", string.Join(" ", new[] { exe }.Concat(args).Select(a => "\"" + a + "\"")))
            {
                UseShellExecute = false,
                RedirectStandardOutput = true,
                RedirectStandardError = true
            };
            // Points the program's per-user data folder at the test folder.
            psi.EnvironmentVariables["XDG_DATA_HOME"] = Path.Combine(Temp, "settings");
            using (var p = Process.Start(psi))
            {
                // Both streams are read while the process runs, so a full pipe cannot stall it.
                var output = p.StandardOutput.ReadToEndAsync();
                var error = p.StandardError.ReadToEndAsync();
                // After 60000 ms the process is killed. The second wait lets it end so that
                // ExitCode can be read.
                if (!p.WaitForExit(60000)) p.Kill();
                p.WaitForExit();
                return Tuple.Create(p.ExitCode, output.Result + error.Result);
            }
        }
    }
}
