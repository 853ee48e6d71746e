// Stand-in for the newer RazorEngine API (3.4 and later): a template text with the file it was
// read from, which the served RazorEngine 3.3.0 lacks.
namespace RazorEngine.Templating
{
    public class LoadedTemplateSource
    {
        public string Template { get; private set; }
        public string TemplateFile { get; private set; }

        public LoadedTemplateSource(string template, string templateFile = null)
        {
            Template = template;
            TemplateFile = templateFile;
        }
    }
}
