using System;
using System.Collections.Generic;
using System.Diagnostics.CodeAnalysis;
using System.Globalization;
using RALVELIX.Common;
using System.Collections.ObjectModel;

namespace RALVELIX.RalvelixCollaborationServices
{
    /// <summary>
    /// This is default implementation for a RIT collaborator.
    /// Provides default implementation for most of the interface methods.
    /// </summary>
    public abstract class CollaboratorBase : IRalvelixCollaborator
    {
        private readonly List<String> _SupportedTasks;

        /// <summary>
        /// Inherited class should override this to execute any registered task.
        /// </summary>
        /// <param name="taskName">Name of the task to execute a task with.</param>
        protected abstract object OnInvokeTask(string taskName, params object[] parameters);

        public abstract string Name { get; }

        
        /// <summary>
        /// InitializeCollaborator runs from the base constructor, before derived constructors and
        /// field initializers, so overrides must not depend on derived state.
        /// </summary>
        [SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors", Justification = "Done by design to allow initialization of clients.")]
        protected CollaboratorBase() 
        {
            // Must precede InitializeCollaborator, because overrides call AddTask.
            _SupportedTasks = new List<string>();
            InitializeCollaborator();
        }

        /// <summary>
        /// For child classes. Adds a new supported task.
        /// </summary>
        protected void AddTask(string taskName)
        {
            if (string.IsNullOrEmpty(taskName))
            {
                ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("taskName");
            }

            // Duplicates are kept; IsSupportedTask still answers true once.
            _SupportedTasks.Add(taskName);
        }

        /// <summary>
        /// Invokes a task.
        /// </summary>
        /// <param name="taskName">Name of the task to invoke.</param>
        public object InvokeTask(string taskName)
        {
            // Passes a null array, so OnInvokeTask may receive null parameters rather than an
            // empty array.
            return InvokeTask(taskName , null);
        }

        /// <summary>
        /// For child classes to initialize themselves.
        /// </summary>
        protected virtual void InitializeCollaborator()
        {
        }

        /// <summary>
        /// Invokes the supported task with the given parameter(s).
        /// </summary>
        /// <param name="taskName">Name of the task to execute.</param>
        /// <param name="parameters">Parameter(s) that the task requires.</param>
        public object InvokeTask(string taskName, params object[] parameters)
        {
            // Validation order: empty name throws ArgumentException-style error, then an
            // unregistered name throws InvalidOperationException before any derived code runs.
            if (string.IsNullOrEmpty(taskName))
            {
                ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("taskName");
            }

            if (!IsSupportedTask(taskName))
            {
                string message = string.Format(CultureInfo.CurrentCulture , "'{0}' is not a supported task.", taskName);

                throw new InvalidOperationException(message);
            }

           return  OnInvokeTask(taskName, parameters);
        }

        /// <summary>
        /// Determines if the task by the given name is supported.
        /// </summary>
        /// <param name="taskName">Name of the task to check.</param>
        public virtual bool IsSupportedTask(string taskName)
        {
            if (string.IsNullOrEmpty(taskName))
            {
                ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("taskName");
            }

            // Linear ordinal, case-sensitive scan; "Run" and "run" are different tasks, unlike
            // collaborator names which ignore case.
            foreach (string supportedTaskName in SupportedTasks)
            {
                if (string.Equals(supportedTaskName, taskName , StringComparison.Ordinal))
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// Gets a read only list of tasks that are supported by this collaborator.
        /// </summary>
        public ReadOnlyCollection<string> SupportedTasks
        {
            get 
            {
                // Wraps the live list each call, so the view reflects later AddTask calls but
                // cannot modify them.
                return new ReadOnlyCollection<string>(_SupportedTasks);    
            }
        }
    }
}
