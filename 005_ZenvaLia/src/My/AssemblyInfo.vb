Imports System.Reflection
Imports System.Runtime.CompilerServices

' The program's name and version, shown by the splash screen, the main window and Help > Version.
<Assembly: AssemblyTitle("ZenvaLia")>
<Assembly: AssemblyProduct("ZenvaLia")>
<Assembly: AssemblyDescription("Screw-fastening controller settings and monitor")>
<Assembly: AssemblyVersion("2.0.0.0")>
<Assembly: AssemblyFileVersion("2.0.0.0")>
' The tests reach the program's own forms and modules (My.Forms, MdlHNRHeader) as the program does.
<Assembly: InternalsVisibleTo("Tests")>
