// Stand-in for the newer RazorEngine API (3.4 and later): IRazorEngineService,
// RazorEngineService.Create and RunCompile, handing the work to RazorEngine 3.3.0's
// TemplateService, which compiles and runs the templates.
using System;
using RazorEngine.Configuration;

namespace RazorEngine.Templating
{
    public interface IRazorEngineService
    {
        /// <summary>
        /// Compiles the source under the given name on first use, then runs it with the model.
        /// </summary>
        string RunCompile(LoadedTemplateSource templateSource, string name, Type modelType = null, object model = null);
    }

    public class RazorEngineService : IRazorEngineService
    {
        private readonly TemplateService service;

        private RazorEngineService(ITemplateServiceConfiguration config)
        {
            service = new TemplateService(config);
        }

        public static IRazorEngineService Create(ITemplateServiceConfiguration config)
        {
            var editable = config as TemplateServiceConfiguration;
            if (editable != null && editable.CompilerServiceFactory is RazorEngine.Compilation.DefaultCompilerServiceFactory)
                editable.CompilerServiceFactory = new WarningTolerantCompilerServiceFactory();
            return new RazorEngineService(config);
        }

        public string RunCompile(LoadedTemplateSource templateSource, string name, Type modelType = null, object model = null)
        {
            if (!service.HasTemplate(name))
                service.Compile(templateSource.Template, modelType ?? model?.GetType(), name);

            return service.Run(name, model, null);
        }
    }
}
