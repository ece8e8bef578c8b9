[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("DalvaZa.Tests")]
