// Part of the RazorEngine stand-in: RazorEngine 3.3.0 fails a template on any compiler message,
// warnings included. Under Mono the program has System.Memory loaded beside mscorlib, so every
// template compile warns (CS1685, System.Span defined twice) and no print view could be rendered.
// This C# compiler service drops the warnings and keeps the errors.
using System.CodeDom;
using System.CodeDom.Compiler;
using System.Collections.Generic;
using System.Linq;
using RazorEngine.Compilation;
using RazorEngine.Compilation.CSharp;

namespace RazorEngine.Templating
{
    internal class WarningTolerantCompilerServiceFactory : ICompilerServiceFactory
    {
        public ICompilerService CreateCompilerService(Language language)
        {
            return language == Language.CSharp ? new WarningTolerantCSharpCompilerService() : new DefaultCompilerServiceFactory().CreateCompilerService(language);
        }
    }

    internal class WarningTolerantCSharpCompilerService : DirectCompilerServiceBase
    {
        // As CSharpDirectCompilerService, with a provider that drops the warnings.
        public WarningTolerantCSharpCompilerService() : base(new CSharpRazorCodeLanguage(true), new ErrorsOnlyCSharpCodeProvider(), null)
        {
        }

        public override IEnumerable<string> IncludeAssemblies()
        {
            return new[] { typeof(Microsoft.CSharp.RuntimeBinder.Binder).Assembly.Location };
        }

        private class ErrorsOnlyCSharpCodeProvider : Microsoft.CSharp.CSharpCodeProvider
        {
            public override CompilerResults CompileAssemblyFromDom(CompilerParameters options, params CodeCompileUnit[] compilationUnits)
            {
                var results = base.CompileAssemblyFromDom(options, compilationUnits);
                foreach (var warning in results.Errors.Cast<CompilerError>().Where(e => e.IsWarning).ToList())
                    results.Errors.Remove(warning);
                return results;
            }
        }
    }
}
