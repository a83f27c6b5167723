Imports System.Runtime.CompilerServices

' The tests reach My.Forms, My.Settings and the other Friend members as the program does.
<Assembly: InternalsVisibleTo("Phoenix.Tests")>
