' The tests reach the program's Friend members (GenerateAssemblyInfo is off, so the project's
' InternalsVisibleTo item is not emitted).
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("AdMinGenNet.Tests")>
