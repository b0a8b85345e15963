/*
 * Contract for a named component that runs string-named tasks, with or without arguments, and
 * lists them.
 */
using System.Collections.ObjectModel;

namespace RALVELIX.RalvelixCollaborationServices
{
    public interface IRalvelixCollaborator
    {
        object InvokeTask(string taskName);
        object InvokeTask(string taskName, params object[] parameters);

        string Name { get; }

        ReadOnlyCollection<string> SupportedTasks { get; }
    }
}
