' The hot-spot classes are Friend; the example program and the tests reach them from outside.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("bnNETBeispiel")>
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("bribeLix.Tests")>
