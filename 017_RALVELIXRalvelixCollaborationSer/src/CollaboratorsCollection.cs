/*
 * Holds collaborators in a list that outside callers can only read, while same-assembly code adds
 * and clears entries through the inherited Items list; name lookups ignore case.
 */
using System;
using System.Collections.Generic;

using RALVELIX.Common;
using System.Collections.ObjectModel;
using System.Linq;

namespace RALVELIX.RalvelixCollaborationServices
{
    public class CollaboratorsCollection : ReadOnlyCollection<IRalvelixCollaborator>
    {
        #region Ctor
        
        internal CollaboratorsCollection()
            : base(new List<IRalvelixCollaborator>())
        {
        }

        #endregion

        #region Internal methods

        /// <summary>
        /// A null collaborator is passed to the ExceptionHelper throw helper; duplicates, including
        /// two with the same Name, are kept.
        /// </summary>
        internal void AddCollaborator(IRalvelixCollaborator collaborator)
        {
            if (collaborator == null)
            {
                ExceptionHelper.ThrowNullObjectArgumentNullException("collaborator" , typeof(IRalvelixCollaborator));
            }

            Items.Add(collaborator);
        }

        internal void ClearCollaborators()
        {
            Items.Clear();
        }

        #endregion

        /// <summary>
        /// A null or empty name goes to the throw helper; otherwise this is true when any entry's
        /// Name matches ignoring case, so "Tasks" finds "TASKS".
        /// </summary>
        public Boolean Contains(String name)
        {
            if (String.IsNullOrEmpty(name))
            {
                ExceptionHelper.ThrowNullObjectArgumentNullException("key", typeof(String));
            }

            return (from x in Items where String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase) select x).Any();
        }

        public IRalvelixCollaborator this[String name]
        {
            get
            {
                if (String.IsNullOrEmpty(name))
                {
                    ExceptionHelper.ThrowNullObjectArgumentNullException("key", typeof(String));
                }

                // Gives the first match in insertion order, or null when none matches.
                return (from x in Items where String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase) select x).FirstOrDefault();
            }
        }
    }

}
