// Stand-in for two libraries of the suite that are not in the repository, Operation_Class.Comman_Class
// and DorneRen: 049_TelsaDailyWork names them in usings and uses nothing of them, so they are empty
// namespaces compiled into that part (an empty namespace does not cross assemblies).
namespace Operation_Class.Comman_Class { }

namespace DorneRen { }
