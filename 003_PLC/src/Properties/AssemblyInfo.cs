using System.Runtime.CompilerServices;

// The tests run the editor's internal model (operators, scheme, test operators) directly.
[assembly: InternalsVisibleTo("PLC.Tests")]
