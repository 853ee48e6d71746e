// Stand-in for the outside AppLife Update controller (namespace Kjs.AppLife.Update.Controller): the
// UpdateController component on the main window (Form1.Designer.vb creates it with the form's
// components container; Form1.TopBarAndGridsLayout.Designer.vb sets its properties).
//
// It contacts no server and never reads UpdateLocation. A check looks in a local update folder,
// named by the appSettings key "AppLifeUpdate.UpdateFolder" in the program's .config file or, failing
// that, by the environment variable APPLIFE_UPDATE_FOLDER (a relative path counts from the program's
// folder); setting the UpdateFolder property overrides both. The folder offers versions as
//   version.txt          first non-empty line a version such as "1.4.2.0", the lines after it the summary
//   <version>/           sub-folders named by a version, e.g. "1.4.2.0/" (an optional summary.txt inside)
// and a check reports an update only when the highest version offered is higher than CurrentVersion.
// With no folder set, a check finds no update; a folder that is set but missing makes it throw.
using System;
using System.ComponentModel;
using System.Configuration;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;

namespace Kjs.AppLife.Update.Controller
{
    [DesignerCategory("Component")]
    public class UpdateController : Component
    {
        public const string FolderSettingName = "AppLifeUpdate.UpdateFolder";
        public const string FolderEnvironmentName = "APPLIFE_UPDATE_FOLDER";

        private readonly Assembly _hostAssembly;
        private int _checking;

        public UpdateController()
        {
            _hostAssembly = FindHostAssembly();
        }

        public UpdateController(IContainer container) : this()
        {
            container?.Add(this);
        }

        // Properties the designer sets. None of them makes the stand-in contact anything.
        public Guid ApplicationId { get; set; }
        public bool BypassProxyOnLocal { get; set; }
        public string CustomHttpHeaderValue { get; set; } = "";
        public string PublicKeyToken { get; set; } = "";

        /// <summary>The update server of the real controller; kept, never contacted.</summary>
        public string UpdateLocation { get; set; } = "";

        /// <summary>When true, the current version is the version of the program's assembly.</summary>
        public bool UseHostAssemblyVersion { get; set; } = true;

        /// <summary>The current version used when UseHostAssemblyVersion is false.</summary>
        public Version Version { get; set; } = new Version(0, 0, 0, 0);

        /// <summary>The update found by the last check (Nothing when none).</summary>
        public UpdateInformation CurrentUpdate { get; set; }

        /// <summary>True when the last check found a newer version.</summary>
        public bool UpdateAvailable => CurrentUpdate != null;

        /// <summary>The version the running program has.</summary>
        public Version CurrentVersion =>
            Normalize(UseHostAssemblyVersion ? (_hostAssembly ?? Assembly.GetEntryAssembly())?.GetName().Version : Version)
            ?? new Version(0, 0, 0, 0);

        /// <summary>The assembly whose version UseHostAssemblyVersion takes (the one that created the controller).</summary>
        public Assembly HostAssembly => _hostAssembly ?? Assembly.GetEntryAssembly();

        private string _updateFolder;

        /// <summary>The local update folder; by default from the setting (see the file's head), Nothing when none.</summary>
        public string UpdateFolder
        {
            get { return _updateFolder ?? ReadFolderSetting(); }
            set { _updateFolder = value; }
        }

        /// <summary>Whether a check is running (CheckForUpdateAsync).</summary>
        public bool IsBusy => _checking != 0;

        public event CheckForUpdateCompletedEventHandler CheckForUpdateCompleted;

        /// <summary>
        /// Looks in the update folder; true when it offers a version higher than CurrentVersion, which
        /// CurrentUpdate then describes.
        /// </summary>
        public bool CheckForUpdate()
        {
            UpdateInformation offered = FindHighestOffer(UpdateFolder);
            CurrentUpdate = offered != null && offered.Version > CurrentVersion ? offered : null;
            return CurrentUpdate != null;
        }

        /// <summary>Checks on a worker thread and raises CheckForUpdateCompleted on the caller's context.</summary>
        public void CheckForUpdateAsync(object userState = null)
        {
            if (Interlocked.CompareExchange(ref _checking, 1, 0) != 0)
                throw new InvalidOperationException("A check for updates is already running.");
            AsyncOperation operation = AsyncOperationManager.CreateOperation(userState);
            ThreadPool.QueueUserWorkItem(_ =>
            {
                bool result = false;
                Exception error = null;
                try { result = CheckForUpdate(); }
                catch (Exception ex) { error = ex; }
                var args = new CheckForUpdateCompletedEventArgs(result, error, false, userState);
                operation.PostOperationCompleted(state =>
                {
                    Interlocked.Exchange(ref _checking, 0);
                    CheckForUpdateCompleted?.Invoke(this, (CheckForUpdateCompletedEventArgs)state);
                }, args);
            });
        }

        /// <summary>The highest version the folder offers, or Nothing (no folder set, or nothing offered).</summary>
        public static UpdateInformation FindHighestOffer(string folder)
        {
            if (string.IsNullOrWhiteSpace(folder)) return null;
            string path = Path.IsPathRooted(folder) ? folder : Path.Combine(AppDomain.CurrentDomain.BaseDirectory, folder);
            if (!Directory.Exists(path)) throw new DirectoryNotFoundException("The update folder does not exist: " + path);

            UpdateInformation best = null;
            string versionFile = Path.Combine(path, "version.txt");
            if (File.Exists(versionFile))
            {
                var lines = File.ReadAllLines(versionFile).SkipWhile(l => l.Trim().Length == 0).ToList();
                Version v;
                if (lines.Count > 0 && TryParse(lines[0], out v))
                    best = new UpdateInformation(v, string.Join(Environment.NewLine, lines.Skip(1)).Trim(), path);
            }
            foreach (string dir in Directory.GetDirectories(path))
            {
                Version v;
                if (!TryParse(Path.GetFileName(dir), out v)) continue;
                if (best != null && v <= best.Version) continue;
                string summaryFile = Path.Combine(dir, "summary.txt");
                best = new UpdateInformation(v, File.Exists(summaryFile) ? File.ReadAllText(summaryFile).Trim() : "", dir);
            }
            return best;
        }

        private static bool TryParse(string text, out Version version)
        {
            version = null;
            string t = (text ?? "").Trim();
            if (t.StartsWith("v", StringComparison.OrdinalIgnoreCase)) t = t.Substring(1);
            Version parsed;
            if (!System.Version.TryParse(t, out parsed)) return false;
            version = Normalize(parsed);
            return true;
        }

        /// <summary>Missing parts count as 0, so 1.2 equals 1.2.0.0.</summary>
        private static Version Normalize(Version v)
        {
            if (v == null) return null;
            return new Version(v.Major, v.Minor, Math.Max(0, v.Build), Math.Max(0, v.Revision));
        }

        private static string ReadFolderSetting()
        {
            string value = null;
            try { value = ConfigurationManager.AppSettings[FolderSettingName]; }
            catch (ConfigurationErrorsException) { }
            return string.IsNullOrWhiteSpace(value) ? Environment.GetEnvironmentVariable(FolderEnvironmentName) : value;
        }

        /// <summary>The first assembly on the stack, other than this one, that is not the framework's.</summary>
        private static Assembly FindHostAssembly()
        {
            Assembly own = typeof(UpdateController).Assembly;
            foreach (StackFrame frame in new StackTrace(1, false).GetFrames() ?? new StackFrame[0])
            {
                Assembly a = frame.GetMethod()?.DeclaringType?.Assembly;
                if (a == null || a == own) continue;
                string name = a.GetName().Name;
                if (name == "mscorlib" || name.StartsWith("System", StringComparison.Ordinal) ||
                    name.StartsWith("Microsoft.", StringComparison.Ordinal)) continue;
                return a;
            }
            return null;
        }
    }
}
