using System.Runtime.CompilerServices;

// The dashboard's tests run its internal model, builders and form members.
[assembly: InternalsVisibleTo("WinDashboard.Tests")]
