/*
 * Marks an assembly, once, so CollaborationManager scans its types for collaborators.
 */
using System;

namespace RALVELIX.RalvelixCollaborationServices
{
    [AttributeUsage(AttributeTargets.Assembly, AllowMultiple = false)]
    public sealed class RalvelixCollaboratorAttribute : Attribute
    {
    }
}
