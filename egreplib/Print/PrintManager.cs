/*
 * Lists the Razor report templates in the configured design folder and renders one for a game
 * report. A template's first line may hold a header comment with its sort index and display name,
 * and GetTemplates reads this header for every .cshtml file. GetReport first returns any text
 * registered through AddFixedReport under the same name. Otherwise it drops everything before the
 * START EGREP marker, prepends a RazorEngine using, and compiles and runs the template against a
 * PrintModel holding the report and options.
 */
using e_grep.Gamereport;
using RazorEngine;
using RazorEngine.Configuration;
using RazorEngine.Templating;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;

namespace e_grep.Print
{
    public class PrintManager
    {
        private string startupPath;
        private string design;

        /// <summary>
        /// Matches a header such as "@* 3, Game sheet *@", where group 1 is the optional signed
        /// index and group 2 the display name. "@* Game sheet *@" matches with no index.
        /// </summary>
        private Regex InfoRegex = new Regex(@"^\@\*\s*(?:(\-?\d+)\s*,)?(.*)\*\@$");

        internal PrintManager(Session session)
        {
            this.startupPath = session.StartupPath;
            this.design = session.Settings.OUTPUT_DESIGN;
            // Falls back to the "IXRATRA" design when none is configured.
            if (string.IsNullOrEmpty(this.design))
                this.design = "IXRATRA";
        }

        public List<TemplateInfo> GetTemplates()
        {
            var templates = (from f in Directory.GetFiles(TemplateDirectory, "*.cshtml") select Path.GetFileNameWithoutExtension(f)).ToList();
            // Templates without a header get index -1 and so sort ahead of numbered ones; ties
            // keep directory order.
            return (from fileName in templates select GetInfoForFile(fileName)).OrderBy(f => f.Index).ToList();
        }

        private TemplateInfo GetInfoForFile(string fileName)
        {
            using (var reader = new System.IO.StreamReader(TemplatePath(fileName)))
            {
                // Only the first line is read. An empty or non-matching first line falls back to
                // index -1 with the file name as the display name.
                var line = reader.ReadLine();
                reader.Close();
                if (string.IsNullOrEmpty(line))
                    return new TemplateInfo(-1, fileName, fileName);

                var m = InfoRegex.Match(line.Trim());
                if (!m.Success)
                    return new TemplateInfo(-1, fileName, fileName);

                int index = m.Groups[1].Success ? int.Parse(m.Groups[1].Value) : -1;
                string displayName = m.Groups[2].Value.Trim();
                return new TemplateInfo(index, fileName, displayName);
            }
        }

        private Dictionary<string, string> fixedReports = new Dictionary<string, string>();

        public void AddFixedReport(string templateName, string reportContent)
        {
            // A later call with the same name replaces the earlier content.
            fixedReports[templateName] = reportContent;
        }

        public string GetReport(string templateName, CompleteGameReport data, PrintOptions options)
        {
            if (fixedReports.ContainsKey(templateName))
                return fixedReports[templateName];

            var template = File.ReadAllText(TemplatePath(templateName));
            PrintModel model = new PrintModel { GameReport = data, Options = options };

            var config = new TemplateServiceConfiguration();
            config.Debug = true;

            // Create the service and manually register the "Engine.Razor" instance
            var service = RazorEngineService.Create(config);
            // Each call builds a new debug-enabled service and stores it in the static
            // Engine.Razor, replacing the instance every other caller sees.
            Engine.Razor = service;

            string preparedTemplate = PrepareForEgrep(template);

            // The unprepared template text is passed as the cache key, while the prepared text is
            // what gets compiled.
            return Engine.Razor.RunCompile(new LoadedTemplateSource(preparedTemplate, TemplatePath(templateName)), template, typeof(PrintModel), model);
        }

        static readonly Regex CUT_EGREP = new Regex(@"@\* START EGREP \*@");

        private static string PrepareForEgrep(string templateData)
        {
            var match = CUT_EGREP.Match(templateData);
            if (!match.Success)
                return "@using RazorEngine\n" + templateData;

            // The marker itself is kept, since Substring starts at the match index; only the
            // content before it is dropped.
            return "@using RazorEngine\n" + templateData.Substring(match.Index);
        }

        private string TemplatePath(string templateName)
        {
            return Path.Combine(TemplateDirectory, templateName + ".cshtml");
        }

        private string TemplateDirectory
        {
            get { return Path.Combine(startupPath, "templates", design); }
        }
    }


    public class PrintModel
    {
        public PrintOptions Options { get; set; }
        public CompleteGameReport GameReport { get; set; }
    }

    public class TemplateInfo
    {
        public int Index { get; private set; }
        public string Name { get; private set; }
        public string DisplayName { get; private set; }

        internal TemplateInfo(int index, string name, string displayName)
        {
            this.Name = name;
            this.Index = index;
            this.DisplayName = displayName;
        }

        internal TemplateInfo(string name) : this(-1, name, name)
        {

        }
    }

    public class PrintOptions
    {
        public bool IsEmpty { get; set; }
        public bool DoReverseSideNotesExist { get; set; }
        public bool ShowLastnameAsUppercase { get; set; }

        public bool ShowAgeGroup { get; set; }
    }
}
