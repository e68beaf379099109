' The tests in tests/MetaM.Tests reach cMetaM's and FDATE001's Friend members.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("MetaM.Tests")>
