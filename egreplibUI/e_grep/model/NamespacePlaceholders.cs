// The files name these namespaces in using directives but use no type from them; a namespace
// exists only with a type in it.

namespace e_grep.model.Exceptions
{
    internal static class NamespacePlaceholder
    {
    }
}

namespace e_grep.Infos
{
    internal static class NamespacePlaceholder
    {
    }
}
