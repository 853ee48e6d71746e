// Stand-in for the newer RazorEngine API (3.4 and later): the static Engine.Razor service
// holder, which the served RazorEngine 3.3.0 lacks.
namespace RazorEngine
{
    using RazorEngine.Templating;

    public static class Engine
    {
        public static IRazorEngineService Razor { get; set; }
    }
}
