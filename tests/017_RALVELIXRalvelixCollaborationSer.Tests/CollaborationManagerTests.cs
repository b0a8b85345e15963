/*
 * These tests check how the collaboration manager discovers and serves collaborators. The assembly
 * is marked with the RalvelixCollaborator attribute so its types are scanned, and it holds one
 * concrete collaborator, GreeterCollaborator, beside an abstract base that the scan must leave
 * out. The first two tests call RefreshLoadedCollaborators before reading LoadedCollaborators; the
 * third reads it without refreshing. Collaborator names are matched regardless of case, while task
 * names must match exactly.
 */
using System;
using System.Linq;
using RALVELIX.RalvelixCollaborationServices;
using Xunit;

[assembly: RalvelixCollaborator]

namespace RALVELIX.RalvelixCollaborationServices.Tests
{
    /// <summary>
    /// A collaborator as a program that uses the services would write one: it registers its
    /// tasks and runs them.
    /// </summary>
    public class GreeterCollaborator : CollaboratorBase
    {
        public override string Name => "Greeter";

        protected override void InitializeCollaborator()
        {
            AddTask("Greet");
        }

        protected override object OnInvokeTask(string taskName, params object[] parameters)
        {
            // With no arguments this yields "Hello, nobody"; otherwise only the first argument is
            // used, so InvokeTask("Greet", "World") gives "Hello, World".
            return "Hello, " + (parameters == null || parameters.Length == 0 ? "nobody" : parameters[0]);
        }
    }

    /// <summary>
    /// A base that a program's collaborators share: abstract, so the scan passes it by.
    /// </summary>
    public abstract class GreetingCollaboratorBase : CollaboratorBase
    {
    }

    public class CollaborationManagerTests
    {
        [Fact]
        public void AnAbstractCollaboratorInAMarkedAssemblyIsSkipped()
        {
            CollaborationManager.RefreshLoadedCollaborators();

            // Exactly one name is expected, so neither the abstract GreetingCollaboratorBase nor
            // CollaboratorBase may show up in the list.
            Assert.Equal(new[] { "Greeter" }, CollaborationManager.LoadedCollaborators.Select(collaborator => collaborator.Name));
        }

        [Fact]
        public void FindsTheCollaboratorByNameAndRunsItsTask()
        {
            CollaborationManager.RefreshLoadedCollaborators();

            // The name was registered as "Greeter", so this check and the "greeter" lookup below
            // pass only if collaborator names are matched regardless of case.
            Assert.True(CollaborationManager.IsCollaboratorLoaded("GREETER"));
            IRalvelixCollaborator greeter = CollaborationManager.LoadedCollaborators["greeter"];
            Assert.IsType<GreeterCollaborator>(greeter);
            Assert.Equal(new[] { "Greet" }, greeter.SupportedTasks);
            Assert.Equal("Hello, World", greeter.InvokeTask("Greet", "World"));
            Assert.Equal("Hello, nobody", greeter.InvokeTask("Greet"));
        }

        [Fact]
        public void UnknownTasksAndNamesAreRefused()
        {
            IRalvelixCollaborator greeter = CollaborationManager.LoadedCollaborators["Greeter"];

            // Task names are matched exactly: "greet" differs from the registered "Greet" and is
            // refused with its name quoted as given, while an empty name is an argument error
            // instead.
            Assert.Equal("'greet' is not a supported task.", Assert.Throws<InvalidOperationException>(() => greeter.InvokeTask("greet")).Message);
            Assert.Throws<ArgumentException>(() => greeter.InvokeTask(string.Empty));
            // An unknown name gives null from the indexer rather than an exception, whereas a null
            // name passed to IsCollaboratorLoaded throws.
            Assert.Null(CollaborationManager.LoadedCollaborators["Mailer"]);
            Assert.False(CollaborationManager.IsCollaboratorLoaded("Mailer"));
            Assert.Throws<ArgumentNullException>(() => CollaborationManager.IsCollaboratorLoaded(null));
        }
    }
}
