' The tests (tests/ObnoFen.Tests) drive the program's Friend forms the way their wrappers do.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("ObnoFen.Tests")>
