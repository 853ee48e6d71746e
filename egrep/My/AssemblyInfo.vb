' Assembly attributes of the program (the shared build props turn off the generated ones):
' the version My.Application.Info.Version shows and the update check compares, and the VB test
' project's access to the designer's Friend controls.
Imports System.Reflection
Imports System.Runtime.CompilerServices

<Assembly: AssemblyVersion("1.0.0.0")>
<Assembly: AssemblyFileVersion("1.0.0.0")>
<Assembly: InternalsVisibleTo("egrep.Tests")>
