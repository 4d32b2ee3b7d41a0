' The program's assembly attributes (version and company: FenneVik.vbproj): its tests (tests/FenneVik.Tests)
' reach the modules and forms.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("FenneVik.Tests")>
