/*
 * Carries the URL prefix for API server requests.
 */
namespace e_grep
{
    public class LosConnectionData
    {
        public string ApiServerUrlPrefix { get; set; }
    }
}
