' The program's assembly attributes: its maker (the description PDF's company, Params.3.vb); its tests
' (tests/FenneVik.Tests) reach the modules and forms.
<Assembly: System.Reflection.AssemblyCompany("Zalnenor GmbH & Co. KG")>
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("FenneVik.Tests")>
