using System.Runtime.CompilerServices;

[assembly: InternalsVisibleTo("UserConfiguration.Tests")]
