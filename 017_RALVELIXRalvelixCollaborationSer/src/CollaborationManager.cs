using System;

using System.CodeDom.Compiler;
using System.Reflection;
using RALVELIX.Common;

namespace RALVELIX.RalvelixCollaborationServices
{
    /// <summary>
    /// Static registry of collaborators; the type constructor scans once, so the list is filled
    /// before any member is first read.
    /// </summary>
    public sealed class CollaborationManager
    {
        private static readonly CollaboratorsCollection _LoadedCollaborators;
        static CollaborationManager()
        {
            _LoadedCollaborators = new CollaboratorsCollection();

            // Runs after the collection exists; a failing scan here surfaces as a
            // TypeInitializationException on first use.
            RefreshLoadedCollaborators();
        }

        #region Ctor

        private CollaborationManager()
        {
        }

        #endregion

        public static bool IsCollaboratorLoaded(string collaboratorName)
        {
            return _LoadedCollaborators.Contains(collaboratorName);
        }

        public static void RefreshLoadedCollaborators()
        {
            // Clears in place so callers holding LoadedCollaborators see the refreshed list rather
            // than a stale copy.
            _LoadedCollaborators.ClearCollaborators();

            IRalvelixCollaborator collaborator = null;

            foreach (Assembly assembly in AppDomain.CurrentDomain.GetAssemblies())
            {
                // Only assemblies carrying RalvelixCollaboratorAttribute are scanned, keeping the pass
                // cheap over framework assemblies.
                if (!assembly.IsDefined(typeof(RalvelixCollaboratorAttribute) , false))
                {
                    continue;
                }

                foreach (Type implementation in assembly.GetTypes())
                {
                    // Matches by interface short name, ignoring case, so any interface named
                    // IRalvelixCollaborator qualifies; abstract types are skipped, and ones lacking a public
                    // parameterless constructor make CreateInstance throw.
                    if (implementation.IsAbstract || implementation.GetInterface(typeof(IRalvelixCollaborator).Name , true) == null)
                    {
                        continue;
                    }

                    collaborator = Activator.CreateInstance(implementation) as IRalvelixCollaborator;

                    // Skips types that matched by name but do not cast to this IRalvelixCollaborator.
                    if (collaborator == null)
                    {
                        continue;
                    }

                    _LoadedCollaborators.AddCollaborator(collaborator);
                }
            }
        }

        public static CollaboratorsCollection LoadedCollaborators
        {
            get { return _LoadedCollaborators; }
        }
    }
}
